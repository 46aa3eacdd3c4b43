''' <summary>
''' Appends each given line to a fixed log file under c:\Logs, opening and closing the file on every
''' call; if the write fails, it shows a message and closes Form1.
''' </summary>
Public Class FileSysM
    Const FileNameStg As String = "CYVATRAEditorAudit.log"
    Const FileDirPath As String = "c:\Logs\"
    Public Sub New()

    End Sub
    Public Sub CreateNewFile()

    End Sub
    Public Sub WriteToFile(inputstg As String)
        Dim filepath As String = FileDirPath & FileNameStg

        Try

            Using writer As New System.IO.StreamWriter(filepath, True)
                writer.WriteLine(inputstg)
            End Using
        Catch ex As System.Exception
            MsgBox("Unable To create file " & filepath & vbNewLine & "Closing application")
            Form1.Close()
        End Try

    End Sub
End Class
