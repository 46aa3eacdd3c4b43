Imports System.Configuration

''' <summary>The link to PageDirect.</summary>
Public Class PageDirectTests
    <Fact>
    Public Sub Link_ConnectsAfterLoginSendsQueuedPacketAndClosesWithTheWindow()
        Run(Sub()
                ' Only server 2 listens, so the program has to move on from the others.
                Using server As New PageDirectServer(ConfigurationManager.AppSettings("PageDirectPort_2"))
                    Dim link = Form.TCPMTEL
                    ' Before login the link is not connected, so SendPacket returns False. The
                    ' packet must still reach the server once the link connects.
                    Assert.False(link.SendPacket("MDSE|UPDATE|GROUP|7"))
                    ' A short interval makes the connection timer try the servers quickly.
                    Form.tmrConnection.Interval = 100
                    LoginTests.LogIn()
                    WaitFor(Function() server.Packets.Contains("MDSE|UPDATE|GROUP|7"))
                    ' WDOG arrives first, ahead of the packet queued before login.
                    Assert.Equal("WDOG", server.Packets(0))
                    WaitFor(Function() Form.Text.Contains("Connected to PageDirect"))
                    Assert.Contains("Expires in", Form.Text)
                    ' Closing the window must also close the link.
                    Form.Close()
                    Assert.False(link.IsConnection())
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Link_AfterTheServerDropsQueuesThePacketAndSendsItOnceBackUp()
        Run(Sub()
                Dim port = ConfigurationManager.AppSettings("PageDirectPort_2")
                Dim link = Form.TCPMTEL
                Using server As New PageDirectServer(port)
                    LoginTests.LogIn()
                    WaitFor(Function() server.Packets.Contains("WDOG"))
                End Using
                ' Once the server is gone, the wait retries SendPacket until one call returns
                ' False. The packet from that call is the one expected later.
                WaitFor(Function() Not link.SendPacket("MDSE|UPDATE|GROUP|3"))
                ' A new server on the same port receives the held packet after the link
                ' reconnects.
                Using server As New PageDirectServer(port)
                    WaitFor(Function() server.Packets.Contains("MDSE|UPDATE|GROUP|3"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Link_KeepsAPacketSplitAcrossReadsUntilItsEndArrives()
        Run(Sub()
                ' RxBufferStg is shared, so it is emptied first; otherwise a leftover value could
                ' satisfy the waits below.
                SyneVia.MTELTCP.RxBufferStg = ""
                Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(ConfigurationManager.AppSettings("PageDirectPort_1")))
                listener.Start()
                Try
                    LoginTests.LogIn()
                    WaitFor(Function() Form.TCPMTEL.IsConnection())
                    Using peer = listener.AcceptTcpClient()
                        ' packet.Length equals the ASCII byte count here, because every character
                        ' sent is single-byte.
                        Dim send = Sub(packet As String) peer.GetStream().Write(Text.Encoding.ASCII.GetBytes(packet), 0, packet.Length)
                        ' Frames run from ChrW(2) to ChrW(3). The first frame is complete and
                        ' consumed, while the second stops after "WD", so the buffer keeps its
                        ' start marker and "WD".
                        send(ChrW(2) & "ACK" & ChrW(3) & ChrW(2) & "WD")
                        WaitFor(Function() SyneVia.MTELTCP.RxBufferStg = ChrW(2) & "WD")
                        ' The remaining bytes complete the frame, and the buffer empties once it
                        ' is handled.
                        send("OG" & ChrW(3))
                        WaitFor(Function() SyneVia.MTELTCP.RxBufferStg = "")
                    End Using
                Finally
                    ' Stops the listener even when a wait fails.
                    listener.Stop()
                End Try
            End Sub)
    End Sub
End Class
