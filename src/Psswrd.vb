Imports ADODB
Imports System.Text.RegularExpressions

Public Class Psswrd
    Public AdoGroups2 As New ADOGroups
    Public MS As New SecureSystem
    Public AL As New Logging
    ''' <summary>
    ''' Shared login flag read by GetLogin; MTELTCP.StartConnection refuses to connect while it is
    ''' False. UnlockEditor and SetLoginName set it, and LockEditor clears it.
    ''' </summary>
    Public Shared LoggedIn As Boolean
    Private Shared UserName As String

    Public Function GetLogin() As Boolean
        Return LoggedIn
    End Function

    Public Sub SetLoginName()
        LoggedIn = True
        UserName = "Jane Sample"
    End Sub
    Public Function GetUserName() As String
        ' With no name set, a fixed system name is returned and also kept as UserName.
        If UserName = "" Then UserName = "CYVATRAEditor-Sys"
        GetUserName = UserName
    End Function

    ''' <summary>
    ''' DoLogIN sends here while the new-password boxes are shown. The new password must be
    ''' non-empty and confirmed, differ from the text in the old-password box, and pass
    ''' TestValidatePassword. It is then encrypted with EncryptStringPP and stored for the selected
    ''' login name, and the editor is unlocked. Every failure leaves the boxes showing so the entry
    ''' can be retried.
    ''' </summary>
    Public Sub CreateNewPassword()
        Dim EncryptStg As String
        With Form1

            If .txbNewPassword.Text = "" Or .txbConfirmPassword.Text = "" Then
                MsgBox("Bad passwords")
                GoTo ExitSub
            End If
            'Old Password confirm here
            If .txbNewPassword.Text = .txbPassword.Text Then
                MsgBox("Must use a new password")
                GoTo ExitSub
            End If

            If .txbNewPassword.Text = .txbConfirmPassword.Text Then
                If TestValidatePassword(.txbNewPassword.Text) Then
                    EncryptStg = MS.EncryptStringPP(.txbNewPassword.Text)
                    AdoGroups2.StorePasswordAccounts(EncryptStg, .cmbLogName.Text)
                    UnlockEditor()
                    ClearNewPasswordDisplay()
                    SetDisplayOperating()
                Else
                    GoTo ExitSub
                End If
            Else
                MsgBox("Passwords dont match")
            End If

        End With
ExitSub:

    End Sub

    Public Sub DoLogIN()

        Dim EncryptStg As String
        Dim DbPasswordStg As String
        Dim BADINPUT As Boolean


        With Form1

            ' Visible new-password boxes mean this click submits a new password rather than a
            ' login.
            If .txbNewPassword.Visible = True Then
                CreateNewPassword()
                Exit Sub
            Else
                If AdoGroups2.GetNameAccounts(.cmbLogName.Text) Then

                    Dim recordSetP As Recordset
                    recordSetP = AdoGroups2.GetUserAccount(.cmbLogName.Text)
                    UserName = .cmbLogName.Text

                    ' A disabled account stops here, before any password check.
                    If recordSetP.Fields("IsEnabled").Value = False Then
                        MsgBox("New User is not activated. Contact BRAVORIO Support")
                        recordSetP.Close()
                        Exit Sub
                    End If

                    ' A stored password must be entered before it can be changed; a wrong one goes on
                    ' to the ordinary refusal below.
                    If recordSetP.Fields("ForcePasswordChange").Value = True AndAlso (IsDBNull(recordSetP.Fields("CurrentPassword").Value) OrElse recordSetP.Fields("CurrentPassword").Value = MS.EncryptStringPP(.txbPassword.Text)) Then
                        MsgBox("New User must change password")
                        ActivateNewpassword()
                        .txbPassword.Visible = False
                        .lbOldPassword.Visible = False
                        recordSetP.Close()
                        Exit Sub
                    End If

                    ' An account with no stored password is sent to set one. The boxes opened by
                    ' ActivateNewpassword are handled by the next DoLogIN call through
                    ' CreateNewPassword.
                    If IsDBNull(recordSetP.Fields("CurrentPassword").Value) Then
                        MsgBox("New User has not registered a password. Please enter new password")
                        ActivateNewpassword()
                        .txbPassword.Visible = False
                        .lbOldPassword.Visible = False
                        recordSetP.Close()
                        Exit Sub
                    End If
                    recordSetP.Close()


                    If .cmbLogName.Text = "" Or .txbPassword.Text = "" Then
                        MsgBox("Name or password is empty")
                        Exit Sub
                    End If
                    ' GetPasswordAccounts is queried separately; an empty result is treated like a
                    ' missing password and opens the new-password boxes.
                    DbPasswordStg = AdoGroups2.GetPasswordAccounts(.cmbLogName.Text)
                    If DbPasswordStg = "" Then
                        MsgBox("New User has not registered a password. Please enter new password")
                        ActivateNewpassword()
                        .txbPassword.Visible = False
                        .lbOldPassword.Visible = False
                        Exit Sub
                    End If
                    EncryptStg = MS.EncryptStringPP(.txbPassword.Text)
                    ' Login succeeds only when the stored string equals EncryptStringPP of the
                    ' typed password, so the match depends on EncryptStringPP giving the same
                    ' output for the same input every time.
                    If DbPasswordStg = EncryptStg Then
                        AL.AddAuditLog("Found Valid user " & .cmbLogName.Text)
                        UnlockEditor()
                        SetDisplayOperating()
                        BADINPUT = False
                    Else
                        BADINPUT = True
                    End If

                Else
                    BADINPUT = True
                End If
            End If

        End With
        ' Unknown names and wrong passwords get the same message, which does not say which of the
        ' two failed.
        If BADINPUT = True Then MsgBox("Name is not registered or password is incorrect. Contact BRAVORIO Support")

    End Sub
    ''' <summary>
    ''' Checks the rules in a fixed order and returns the code of the first one broken: 0 too short,
    ''' 1 upper case, 2 lower case, 3 digits, 4 special characters, and 5 when all pass. For
    ''' "abcDEF12" the length, case and digit checks pass, but no special character is found, so it
    ''' returns 4.
    ''' </summary>
    Public Function ValidatePassword(ByVal pwd As String, Optional ByVal minLength As Int32 = 8, Optional ByVal numUpper As Int32 = 1, Optional ByVal numLower As Int32 = 1, Optional ByVal numNumbers As Int32 = 1, Optional ByVal numSpecial As Int32 = 2) As Int32
        Dim UCUpper As New Regex("[A-Z]")
        Dim UCLower As New Regex("[a-z]")
        Dim UCNumbers As New Regex("[0-9]")
        ' Anything outside ASCII letters and digits counts as special, including spaces and
        ' accented letters.
        Dim UCSpecial As New Regex("[^a-zA-Z0-9]")

        If Len(pwd) < minLength Then Return 0
        If UCUpper.Matches(pwd).Count < numUpper Then Return 1
        If UCLower.Matches(pwd).Count < numLower Then Return 2
        If UCNumbers.Matches(pwd).Count < numNumbers Then Return 3
        If UCSpecial.Matches(pwd).Count < numSpecial Then Return 4

        Return 5
    End Function
    ''' <summary>
    ''' Called with the default limits, so the messages match them; a broken rule shows its message
    ''' and returns False.
    ''' </summary>
    Public Function TestValidatePassword(inputstg As String) As Boolean
        Select Case ValidatePassword(inputstg)
            Case 5 : Return True
            Case 0 : MsgBox("Password needs to be minimum of 8 characters")
            Case 1 : MsgBox("Password needs 1 Upper case characters")
            Case 2 : MsgBox("Password needs 1 Lower case characters")
            Case 3 : MsgBox("Password needs 1 Numbers")
            Case 4 : MsgBox("Password needs 2 special characters")

        End Select
        Return False
    End Function


    Public Sub SetDisplayOperating()
        With Form1
            .btnNewPassword.Visible = True
            .btnLock.Visible = True
            .txbPassword.Visible = False
            .lbOldPassword.Visible = False
        End With
    End Sub
    ''' <summary>
    ''' Enables the editing tabs, selects the first tab and sets LoggedIn, which also allows MTELTCP
    ''' to connect.
    ''' </summary>
    Public Sub UnlockEditor()
        With Form1
            .TabPage1.Enabled = True
            .Group.Enabled = True
            .TabPage3.Enabled = True
            .tbMaintTab.Enabled = True
            .tbPrint.Enabled = True
            .TabPage6.Enabled = True
            .TabControl1.SelectedIndex = 0
            LoggedIn = True
        End With
    End Sub

    ''' <summary>
    ''' Hides the new-password boxes and clears all three password fields after a successful change.
    ''' </summary>
    Public Sub ClearNewPasswordDisplay()
        With Form1
            .txbNewPassword.Visible = False
            .txbConfirmPassword.Visible = False
            .lbNewPassword.Visible = False
            .lbConfirmPassword.Visible = False
            .txbNewPassword.Text = ""
            .txbConfirmPassword.Text = ""
            .txbPassword.Text = ""
        End With

    End Sub

    ''' <summary>
    ''' Hides the new-password and lock buttons while the boxes are shown; SetDisplayOperating
    ''' brings them back.
    ''' </summary>
    Public Sub ActivateNewpassword()
        With Form1
            .txbNewPassword.Visible = True
            .txbConfirmPassword.Visible = True
            .lbNewPassword.Visible = True
            .lbConfirmPassword.Visible = True
            .txbNewPassword.Text = ""
            .txbConfirmPassword.Text = ""

            .btnNewPassword.Visible = False
            .btnLock.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Disables the editing tabs, switches to tab index 5 and clears LoggedIn, which stops MTELTCP
    ''' from starting new connections; an existing connection is not closed here.
    ''' </summary>
    Public Sub LockEditor()
        With Form1
            .TabPage1.Enabled = False
            .Group.Enabled = False
            .TabPage3.Enabled = False
            .tbMaintTab.Enabled = False
            .tbPrint.Enabled = False
            .TabPage6.Enabled = True
            .TabControl1.SelectedIndex = 5
        End With
        LoggedIn = False

    End Sub
    ''' <summary>
    ''' Returns the login area to its starting state: the old-password box is shown, the
    ''' new-password boxes are hidden, and the name list and name fields are emptied.
    ''' </summary>
    Public Sub ClearAllPasswordDisplay()
        With Form1
            .txbNewPassword.Visible = False
            .txbConfirmPassword.Visible = False
            .lbNewPassword.Visible = False
            .lbConfirmPassword.Visible = False
            .txbNewPassword.Text = ""
            .txbConfirmPassword.Text = ""
            .txbPassword.Text = ""
            .lbOldPassword.Visible = True
            .txbPassword.Visible = True
            .cmbLogName.Items.Clear()
            .cmbLogName.Text = ""
            .txbLogName.Text = ""
        End With

    End Sub


End Class
