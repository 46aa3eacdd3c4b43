Imports System.Text
Imports System.Net.Sockets
Public Class MTELTCP
    ''' <summary>
    ''' The socket, stream, received text and queued packets are Shared, so every MTELTCP instance
    ''' works on the same connection.
    ''' </summary>
    Public Shared clientSocket As New TcpClient()
    Public Shared networkStream As NetworkStream
    Private ReadOnly INPUT_BUF As Integer = 100000
    Private bytesFrom(INPUT_BUF) As Byte
    Private dataFromClient As String
    ''' <summary>
    ''' Holds unframed packets that could not be sent. An empty string marks a free slot, and the
    ''' loops scan slots 0 to 99.
    ''' </summary>
    Private Shared PacketList(100) As String
    Public Shared IPStg1 As String
    Public Shared PortStg1 As String
    Public Shared IPStg2 As String
    Public Shared PortStg2 As String
    Public Shared IPStg3 As String
    Public Shared PortStg3 As String
    Public Shared IPStgCurrent As String
    Public Shared PortStgCurrent As String
    Private Shared CurrentPort As Integer
    Public AppsIP As New AppSettingsIO
    Public AL As New Logging

    Public Shared RxBufferStg As String

    ''' <summary>
    ''' Resends at most one queued packet per call. The first non-empty slot that SendData accepts
    ''' is framed with STX and ETX again, logged and freed. A slot whose send fails stays queued,
    ''' and the scan moves on to the next slot.
    ''' </summary>
    Private Sub SendPacketList()
        Dim ZL As Integer = 0

        Do

            If PacketList(ZL) <> "" Then

                If SendData(ChrW(2) & PacketList(ZL) & ChrW(3)) Then
                    AL.AddAuditLog("SentPacket: From list [" & ZL & "]  " & PacketList(ZL))
                    AL.AddPrintLog("TX:" & vbTab & PacketList(ZL))
                    PacketList(ZL) = ""
                    Exit Sub
                End If
            End If
            ZL = ZL + 1
        Loop While ZL <= 99

    End Sub

    ''' <summary>
    ''' Puts the packet in the lowest free slot; when all scanned slots are taken, the packet is not
    ''' stored.
    ''' </summary>
    Private Sub StorePacket(insource As String)
        Dim ZL As Integer = 0
        Do
            If PacketList(ZL) = "" Then
                PacketList(ZL) = insource
                AL.AddAuditLog("StorePacket: Adding to list [" & ZL & "]  " & insource)
                Exit Sub
            End If
            ZL = ZL + 1
        Loop While ZL <= 99
    End Sub

    Public Sub RunConnection()

        If IsConnection() Then
            DoTCPInterface()
        Else
            StartConnection()
        End If


    End Sub
    ''' <summary>
    ''' The closed client is replaced by a new unconnected TcpClient, while networkStream keeps its
    ''' closed object. IsConnection therefore reports False until StartConnection builds a fresh
    ''' stream.
    ''' </summary>
    Public Sub CloseConnection()
        If IsNothing(clientSocket) Then
            Form1.Close()
        Else
            clientSocket.Close()
            If Not IsNothing(networkStream) Then networkStream.Close()
            clientSocket = New TcpClient()
            AL.AddAuditLog("CloseConnection: Closing connection to PageDirect")
        End If
    End Sub
    Public Function IsConnection() As Boolean
        If Not IsNothing(networkStream) Then
            If Not IsNothing(clientSocket) Then
                If clientSocket.Connected Then IsConnection = True Else IsConnection = False
            Else
                IsConnection = False
            End If
        Else
            IsConnection = False
        End If
    End Function
    ''' <summary>
    ''' Rotates through the three configured endpoints. CurrentPort starts at 0, so the first
    ''' attempt uses endpoint 1, and each later attempt moves on, wrapping from 3 back to 1.
    ''' </summary>
    Private Sub GetNextPort()
        CurrentPort = CurrentPort + 1
        If CurrentPort > 3 Then CurrentPort = 1
        Select Case CurrentPort
            Case 1 : IPStgCurrent = IPStg1 : PortStgCurrent = PortStg1
            Case 2 : IPStgCurrent = IPStg2 : PortStgCurrent = PortStg2
            Case 3 : IPStgCurrent = IPStg3 : PortStgCurrent = PortStg3
        End Select

    End Sub

    Public Sub StartConnection()

        Dim OBJLogin As New Psswrd
        ' No connection is attempted until Psswrd.LoggedIn has been set.
        If OBJLogin.GetLogin() = False Then Exit Sub

        Try
            If IsNothing(clientSocket) Then
                Form1.Close()
            Else
                If clientSocket.Connected = False Then

                    GetNextPort()
                    ' A TcpClient that was connected once cannot connect again, so each try takes a new one.
                    clientSocket.Close()
                    clientSocket = New TcpClient()
                    ' Connect blocks until it succeeds or fails. A failure, or a port string that
                    ' CInt cannot convert, lands in the Catch and is only logged; the next attempt
                    ' uses the following endpoint.
                    clientSocket.Connect(IPStgCurrent, CInt(PortStgCurrent))
                    Form1.tmrTCP.Enabled = True
                    clientSocket.ReceiveTimeout = 2000
                    ' The stream must be assigned before SendPacket, because SendData checks
                    ' IsConnection, which needs networkStream set.
                    networkStream = clientSocket.GetStream()
                    SendPacket("WDOG")
                    AL.AddAuditLog("Connected to PageDirect " & IPStgCurrent & vbTab & PortStgCurrent)
                End If
            End If

        Catch ex As Exception
            AL.AddAuditLog("Failed to Connect PageDirect No " & IPStgCurrent & vbTab & PortStgCurrent)
        End Try

    End Sub

    Private Function ASCIIStringToBytes(str As String) As Byte()
        Return Encoding.ASCII.GetBytes(str)
    End Function

    Private Function ASCIIBytesToString(bytes As Byte()) As String
        Return Encoding.ASCII.GetString(bytes)
    End Function

    ''' <summary>
    ''' Wraps the text in STX (ChrW(2)) and ETX (ChrW(3)), so "WDOG" goes out as six bytes: 02 W D O
    ''' G 03. When the send fails, the bare text is queued for SendPacketList.
    ''' </summary>
    Public Function SendPacket(inputstg As String) As Boolean
        SendPacket = False
        If SendData(ChrW(2) & inputstg & ChrW(3)) Then
            SendPacket = True
        Else
            AL.AddPrintLog("FAILed TX:" & vbTab & inputstg)
            StorePacket(inputstg)
        End If

    End Function

    Private Function SendData(inputstg As String) As Boolean
        'Can use stream.Write() to send data to the server


        SendData = False
        Dim byteSend() As Byte

        Try
            ' When not connected, it starts a connection but still returns False, so SendPacket
            ' queues this packet. Encoding.ASCII gives one byte per character, so Len(inputstg)
            ' equals the byte count.
            If IsConnection() Then

                byteSend = ASCIIStringToBytes(inputstg)
                networkStream.Write(byteSend, 0, Len(inputstg))
                SendData = True
            Else
                StartConnection()
            End If

        Catch ex As System.Exception
            CloseConnection()
        End Try

    End Function

    Public Sub DoTCPInterface()
        Dim ii As Long

        Try
            If IsConnection() Then
                If networkStream.DataAvailable Then
                    ' Read returns the number of bytes received. The whole buffer is decoded, and
                    ' Left with that count keeps only the new characters.
                    ii = networkStream.Read(bytesFrom, 0, bytesFrom.Length)

                    'convert bytes read to string
                    dataFromClient = ASCIIBytesToString(bytesFrom)

                    'Store Rx string in buffer
                    RxBufferStg = RxBufferStg & Left(dataFromClient, ii)
                    ' Will extract all packets from RxBufferStg
                    Do While Len(RxBufferStg) > 0
                        ' A buffer containing "MDSE|" anywhere is dropped whole, including packets
                        ' that arrived with it.
                        If InStr(RxBufferStg, "MDSE|") Then
                            RxBufferStg = ""
                        Else
                            ' Removes one framed packet from the front of RxBufferStg; the
                            ' returned text is not used here. Text left with no STX is discarded.
                            GetPacket()
                            If InStr(RxBufferStg, ChrW(2)) = 0 Then RxBufferStg = ""
                            ' A packet whose end has not arrived yet waits for the next read.
                            If InStr(RxBufferStg, ChrW(3)) = 0 Then Exit Do
                        End If
                    Loop
                End If
                SendPacketList()
            End If


        Catch ex As System.Exception
            AL.AddAuditLog("Failed " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text between the first STX and the first ETX and cuts the buffer after that ETX.
    ''' For STX A B ETX x, STXLoc is 1 and ETXLoc is 4, so the result is "AB" and the buffer is left
    ''' as "x". If an ETX comes before the first STX, the buffer is cleared.
    ''' </summary>
    Public Function GetPacket() As String
        GetPacket = ""
        Dim RxBufferStgLen As Integer = Len(RxBufferStg)

        Dim STXLoc As Integer
        Dim ETXLoc As Integer

        Try
            If RxBufferStgLen = 0 Then Exit Function
            STXLoc = InStr(RxBufferStg, ChrW(2))
            ETXLoc = InStr(RxBufferStg, ChrW(3))
            If ETXLoc > STXLoc - 1 Then
                GetPacket = Mid(RxBufferStg, STXLoc + 1, ETXLoc - STXLoc - 1)
                RxBufferStg = Right(RxBufferStg, RxBufferStgLen - ETXLoc)
            ElseIf ETXLoc > 0 Then
                RxBufferStg = ""
            End If

        Catch ex As System.Exception
            AL.AddAuditLog("Failed " & ex.Message)
        End Try

    End Function


End Class
