''' <summary>Start, finding an account, logging in, passwords, lock and debug mode.</summary>
Public Class LoginTests
    ''' <summary>
    ''' Has at least 8 characters, upper and lower case, a digit, and both symbols that the passing
    ''' ValidatePassword string has.
    ''' </summary>
    Private Const Password As String = "Secret#1!"

    ''' <summary>
    ''' Without a password the column is stored as NULL, which the login treats as an account with
    ''' no password yet. The Booleans are concatenated as True or False and written as bare SQL
    ''' literals.
    ''' </summary>
    Private Shared Sub AddAccount(name As String, Optional password As String = Nothing,
                                  Optional enabled As Boolean = True, Optional force As Boolean = False)
        ' The stored value is the program's own digest, so the login check compares like with
        ' like.
        Dim stored = If(password Is Nothing, "NULL", "'" & New SyneVia.SecureSystem().EncryptStringPP(password) & "'")
        Sql("INSERT INTO dbo.CYVATRAAccounts (AccountName, CurrentPassword, IsEnabled, ForcePasswordChange) VALUES ('" &
            name & "', " & stored & ", " & enabled & ", " & force & ")")
    End Sub

    ''' <summary>
    ''' Clicks directly instead of using Press, because before login the login tab is already in
    ''' front.
    ''' </summary>
    Private Shared Sub Submit(name As String, typed As String)
        Form.cmbLogName.Text = name
        Form.txbPassword.Text = typed
        Form.btnSubmit.PerformClick()
    End Sub

    Friend Shared Sub LogIn()
        AddAccount("Ann Operator", Password)
        Submit("Ann Operator", Password)
        ' Asserting here makes every test that needs a session fail at its first step if logging
        ' in breaks.
        Assert.True(SyneVia.Psswrd.LoggedIn)
    End Sub

    <Fact>
    Public Sub Start_ShowsSettingsAndListsAndLocksOnLoginTab()
        Run(Sub()
                ' Start shows each loaded setting as a key and value in the audit box.
                Assert.Contains("Key: RegionTypeValue: North,South,East,West", Form.txbAudit.Text)
                Assert.Equal({"North", "South", "East", "West"}, Form.cmbNewGroup.Items.Cast(Of String)())
                Assert.Equal({"Fire", "Ambulance", "Rescue"}, Form.cmbGroupType.Items.Cast(Of String)())
                ' The network combo lists the two rows that ResetState inserts, in the reverse of
                ' their insertion order.
                Assert.Equal({"Telstra", "Vodafone"}, Form.cmbNetworkNewUser.Items.Cast(Of String)())
                ' Index 5 is the login tab; the other tabs stay disabled until someone logs in.
                Assert.Equal(5, Form.TabControl1.SelectedIndex)
                Assert.False(Form.TabPage1.Enabled)
                Assert.False(Form.clrW02.Visible)
                Assert.Equal("", Form.txbPassword.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FindAccount_ListsMatchesAndFillsTheOnlyOne()
        Run(Sub()
                AddAccount("Ann Operator")
                AddAccount("Bob Operator")
                ' "Operator" matches both accounts, so both are listed.
                Form.txbLogName.Text = "Operator"
                WaitFor(Function() Form.cmbLogName.Items.Count = 2)
                ' "Bo" matches only one account, so its full name replaces the typed text and
                ' fills the combo.
                Form.txbLogName.Text = "Bo"
                WaitFor(Function() Form.txbLogName.Text = "Bob Operator")
                Assert.Equal("Bob Operator", Form.cmbLogName.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub LogIn_WithRightPasswordUnlocksEveryTab()
        Run(Sub()
                LogIn()
                Assert.True(Form.TabPage1.Enabled AndAlso Form.Group.Enabled AndAlso Form.TabPage3.Enabled AndAlso
                            Form.tbMaintTab.Enabled AndAlso Form.tbPrint.Enabled)
                ' A successful login moves the form to the first tab, index 0.
                Assert.Equal(0, Form.TabControl1.SelectedIndex)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub LogIn_RefusesWrongPasswordEmptyFieldsAndDisabledAccount()
        Run(Sub()
                AddAccount("Ann Operator", Password)
                AddAccount("Carl Disabled", Password, enabled:=False)
                ' A wrong password, an empty password, empty fields and a disabled account are
                ' each refused with one message, in this order. A wrong password and an unknown
                ' name give the same text.
                Submit("Ann Operator", "Wrong#1!x")
                Submit("Ann Operator", "")
                Submit("", "")
                Submit("Carl Disabled", Password)
                Assert.Equal({"Name is not registered or password is incorrect. Contact BRAVORIO Support",
                              "Name or password is empty",
                              "Name is not registered or password is incorrect. Contact BRAVORIO Support",
                              "New User is not activated. Contact BRAVORIO Support"}, Messages)
                Assert.False(SyneVia.Psswrd.LoggedIn)
                Assert.False(Form.TabPage1.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub LogIn_WithoutPasswordOrForcedChangeAsksForNewPassword()
        Run(Sub()
                AddAccount("Dee New")
                AddAccount("Eve Forced", Password, force:=True)
                ' An account with a NULL password opens the new-password fields instead of logging
                ' in.
                Submit("Dee New", "")
                Assert.True(Form.txbNewPassword.Visible AndAlso Form.txbConfirmPassword.Visible)
                Assert.False(Form.txbPassword.Visible)
                ' Resets the password fields so the next submission starts from the normal login
                ' view.
                Form.PasswrdCheck.ClearAllPasswordDisplay()
                ' A forced change is only offered after the current password is proven; a wrong
                ' one is refused as usual.
                Submit("Eve Forced", "Wrong#1!x")
                Assert.False(Form.txbNewPassword.Visible)
                Submit("Eve Forced", Password)
                Assert.True(Form.txbNewPassword.Visible)
                Assert.Equal({"New User has not registered a password. Please enter new password",
                              "Name is not registered or password is incorrect. Contact BRAVORIO Support",
                              "New User must change password"}, Messages)
                Assert.False(SyneVia.Psswrd.LoggedIn)
            End Sub)
    End Sub

    <Fact>
    Public Sub SetPassword_StoresItsDigestAndUnlocks()
        Run(Sub()
                AddAccount("Dee New")
                Submit("Dee New", "")
                Form.txbNewPassword.Text = "New#Pass1!"
                Form.txbConfirmPassword.Text = "New#Pass1!"
                Form.btnSubmit.PerformClick()
                ' The stored value must equal the digest of the new password.
                Assert.Equal(New SyneVia.SecureSystem().EncryptStringPP("New#Pass1!"),
                             Value("SELECT CurrentPassword FROM dbo.CYVATRAAccounts WHERE AccountName = 'Dee New'", "CurrentPassword"))
                Assert.True(SyneVia.Psswrd.LoggedIn)
                Assert.True(Form.TabPage1.Enabled)
                ' After login the same fields can be reopened to change the password.
                Press(Form.btnNewPassword)
                Assert.True(Form.txbNewPassword.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub SetPassword_RefusesMismatchAndWeakPasswords()
        Run(Sub()
                AddAccount("Dee New")
                Submit("Dee New", "")
                ' Clears the message from Submit so that only the three refusals below are
                ' compared.
                Messages.Clear()
                ' The three pairs are a mismatch, both fields empty, and a 7-character password.
                For Each pair In {({"New#Pass1!", "New#Pass2!"}), ({"", ""}), ({"Short1!", "Short1!"})}
                    Form.txbNewPassword.Text = pair(0)
                    Form.txbConfirmPassword.Text = pair(1)
                    Form.btnSubmit.PerformClick()
                Next
                Assert.Equal({"Passwords dont match", "Bad passwords", "Password needs to be minimum of 8 characters"}, Messages)
                ' All three refusals leave the password NULL.
                Assert.True(IsDBNull(Value("SELECT CurrentPassword FROM dbo.CYVATRAAccounts", "CurrentPassword")))
                Assert.False(SyneVia.Psswrd.LoggedIn)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangePassword_RefusesTheOldPassword()
        Run(Sub()
                LogIn()
                Press(Form.btnNewPassword)
                Form.txbNewPassword.Text = Password
                Form.txbConfirmPassword.Text = Password
                Form.btnSubmit.PerformClick()
                Assert.Equal({"Must use a new password"}, Messages)
                ' Reusing the current password is refused, so the digest is unchanged and
                ' DT_PasswordSet stays NULL.
                Assert.Equal(New SyneVia.SecureSystem().EncryptStringPP(Password),
                             Value("SELECT CurrentPassword FROM dbo.CYVATRAAccounts", "CurrentPassword"))
                Assert.True(IsDBNull(Value("SELECT DT_PasswordSet FROM dbo.CYVATRAAccounts", "DT_PasswordSet")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ValidatePassword_NamesTheFirstMissingRule()
        ' Each string lacks one trait of the last one, which returns 5: "Ab1!#" is under 8
        ' characters (0), the next two lack upper (1) or lower case (2), "Abcdefg!#" has no digit
        ' (3), and "Abcdefg1!" lacks the second symbol (4).
        Dim check As New SyneVia.Psswrd
        Assert.Equal(0, check.ValidatePassword("Ab1!#"))
        Assert.Equal(1, check.ValidatePassword("abcdef1!#"))
        Assert.Equal(2, check.ValidatePassword("ABCDEF1!#"))
        Assert.Equal(3, check.ValidatePassword("Abcdefg!#"))
        Assert.Equal(4, check.ValidatePassword("Abcdefg1!"))
        Assert.Equal(5, check.ValidatePassword("Abcdef1!#"))
    End Sub

    <Fact>
    Public Sub Lock_LocksTheEditorAndShowsOnlyThePassword()
        Run(Sub()
                LogIn()
                ' Locking ends the session and returns to the login tab, showing the password box
                ' but not the name combo.
                Press(Form.btnLock)
                Assert.False(Form.TabPage1.Enabled)
                Assert.Equal(5, Form.TabControl1.SelectedIndex)
                Assert.True(Form.txbPassword.Visible)
                Assert.False(Form.cmbLogName.Visible)
                Assert.False(SyneVia.Psswrd.LoggedIn)
            End Sub)
    End Sub

    <Fact>
    Public Sub DebugMode_OpensUnlockedAndClrW02ResetsClientRows()
        ' The test's own configuration file is copied with DebugGTEJKUFHOPODSW set to True. If
        ' that exact attribute text is not found, Replace leaves the copy unchanged.
        Dim setup = AppDomain.CurrentDomain.SetupInformation
        Dim debugConfig = setup.ConfigurationFile & ".debug"
        IO.File.WriteAllText(debugConfig, IO.File.ReadAllText(setup.ConfigurationFile).Replace(
            "key=""DebugGTEJKUFHOPODSW"" value=""False""", "key=""DebugGTEJKUFHOPODSW"" value=""True"""))
        ' A new application domain reads the copied file as its configuration, so the flag changes
        ' without touching the file that the other tests use.
        Dim domain = AppDomain.CreateDomain("DebugMode", Nothing, New AppDomainSetup With {
            .ApplicationBase = setup.ApplicationBase, .ConfigurationFile = debugConfig})
        Try
            domain.DoCallBack(AddressOf DebugMode)
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>Runs in an application domain whose settings say DebugGTEJKUFHOPODSW = True.</summary>
    Private Shared Sub DebugMode()
        ' No login happens here; debug mode alone must leave TabPage1 enabled and report a fixed
        ' user name.
        Run(Sub()
                ' The values are positional against the table's columns: W01 and W02 differ only
                ' in their last value.
                Sql("INSERT INTO dbo.CYVATRAClient VALUES ('W01', 1, 0), ('W02', 1, 1)")
                Assert.True(Form.TabPage1.Enabled)
                Assert.Equal("Jane Sample", New SyneVia.Psswrd().GetUserName())
                Press(Form.clrW02)
                Assert.True(Form.clrW02.Visible)
                ' After the click, W02 must show State 0 and Enable 0, while W01 shows State 0 and
                ' Enable 1.
                Assert.Equal({"W01 0 1", "W02 0 0"}, Column("SELECT Device || ' ' || State || ' ' || Enable AS v FROM dbo.CYVATRAClient ORDER BY Device", "v"))
            End Sub)
    End Sub
End Class
