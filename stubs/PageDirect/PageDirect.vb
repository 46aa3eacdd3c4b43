' Stand-in for the PageDirect paging server, which commands other machines and is not rebuilt.
' It listens on 127.0.0.1 at the port given on its command line, accepts the editor's connections
' and prints each packet that arrives between STX (char 2) and ETX (char 3) on a line of its own.
' It sends nothing back.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module PageDirect
    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("PageDirect stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim reader As New Thread(Sub() PrintPackets(client)) With {.IsBackground = True}
            reader.Start()
        Loop
    End Sub

    Private Sub PrintPackets(client As TcpClient)
        Dim buffer(4095) As Byte
        Dim packet As StringBuilder = Nothing
        Using stream = client.GetStream()
            Dim count = stream.Read(buffer, 0, buffer.Length)
            While count > 0
                For Each c In Encoding.ASCII.GetChars(buffer, 0, count)
                    If c = ChrW(2) Then
                        packet = New StringBuilder
                    ElseIf c = ChrW(3) AndAlso packet IsNot Nothing Then
                        Console.WriteLine(packet.ToString())
                        packet = Nothing
                    ElseIf packet IsNot Nothing Then
                        packet.Append(c)
                    End If
                Next
                count = stream.Read(buffer, 0, buffer.Length)
            End While
        End Using
    End Sub
End Module
