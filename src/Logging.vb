''' <summary>
''' Keeps running logs in Form1 text boxes. Each Add method puts a timestamped, tab-separated line
''' at the top, so the newest entry comes first, and then trims the box to a fixed length.
''' AddAuditLog also adds the current user name and writes the message through SWA.
''' </summary>
Public Class Logging

    Public mainform As System.Windows.Forms.Form

    Public SWA As New SyneVia.FileSysM

    Sub AddMainLog(ByVal inputstg As String)
        With Form1
            .txbMainLogMobileChange.Text = Now() & vbTab & inputstg & vbCrLf & .txbMainLogMobileChange.Text

            ' Left keeps the first 5000 characters, which drops the oldest lines at the bottom and
            ' can cut the last kept line short.
            .txbMainLogMobileChange.Text = Microsoft.VisualBasic.Left(.txbMainLogMobileChange.Text, 5000)

        End With

    End Sub

    Sub AddAuditLog(ByVal inputstg As String)
        With Form1
            Dim PPW As New SyneVia.Psswrd
            .txbAudit.Text = Now() & vbTab & PPW.GetUserName() & vbTab & inputstg & vbCrLf & .txbAudit.Text

            .txbAudit.Text = Microsoft.VisualBasic.Left(.txbAudit.Text, 5000)

            ' Only inputstg goes to the file; the timestamp and user name are added to the text
            ' box alone.
            SWA.WriteToFile(inputstg)

        End With

    End Sub

    Sub AddNewUpdateLog(ByVal inputstg As String)
        With Form1
            .txbNewUpdateUser.Text = Now() & vbTab & inputstg & vbCrLf & .txbNewUpdateUser.Text

            .txbNewUpdateUser.Text = Microsoft.VisualBasic.Left(.txbNewUpdateUser.Text, 5000)
        End With

    End Sub

    Sub AddNewGroupUpdateLog(ByVal inputstg As String)
        With Form1
            .txbGroupLog.Text = Now() & vbTab & inputstg & vbCrLf & .txbGroupLog.Text

            .txbGroupLog.Text = Microsoft.VisualBasic.Left(.txbGroupLog.Text, 5000)

        End With

    End Sub

    Sub AddPrintLog(ByVal inputstg As String)
        With Form1
            .txbPrint.Text = Now() & vbTab & inputstg & vbCrLf & .txbPrint.Text

            .txbPrint.Text = Microsoft.VisualBasic.Left(.txbPrint.Text, 30000)
        End With

    End Sub
    Sub ClearPrintLog()
        With Form1
            .txbPrint.Text = ""

        End With

    End Sub

End Class
