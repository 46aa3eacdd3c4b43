Imports System.Diagnostics
Imports System.Threading

''' <summary>Runs the PageDirect stand-in (stubs/PageDirect) on a port and keeps the packets it prints.</summary>
Public NotInheritable Class PageDirectServer
    Implements IDisposable

    ''' <summary>
    ''' Holds every line the process prints, including the first. A SyncLock guards it because the
    ''' reader thread appends while tests read.
    ''' </summary>
    Private ReadOnly Lines As New List(Of String)
    Private ReadOnly Server As Process

    Public Sub New(port As String)
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "PageDirect", "bin", "Debug", "net48", "PageDirect.exe")
        Server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Appends lines until ReadLine returns Nothing at the end of output. IsBackground keeps
        ' the thread from holding the test process open.
        Dim reader As New Thread(
            Sub()
                Dim line = Server.StandardOutput.ReadLine()
                While line IsNot Nothing
                    SyncLock Lines
                        Lines.Add(line)
                    End SyncLock
                    line = Server.StandardOutput.ReadLine()
                End While
            End Sub) With {.IsBackground = True}
        reader.Start()
        ' The constructor returns only once the first line has arrived. If the wait throws, the
        ' process is killed before the exception is rethrown.
        Try
            WaitFor(Function() Lines.Count > 0)
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>What the stand-in printed after its first line, which says it listens.</summary>
    Public ReadOnly Property Packets As List(Of String)
        Get
            SyncLock Lines
                ' Returns a copy made under the lock, so callers can enumerate it while the reader
                ' keeps appending.
                Return Lines.Skip(1).ToList()
            End SyncLock
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WaitForExit makes sure the process has ended before a later server starts on the same
        ' port.
        Server.Kill()
        Server.WaitForExit()
    End Sub
End Class
