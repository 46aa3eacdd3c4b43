''' <summary>The Group Membership tab.</summary>
Public Class GroupMembershipTests
    ''' <summary>
    ''' Returns Object because an unlocked row gives DBNull, which callers test with IsDBNull.
    ''' </summary>
    Private Shared Function LockedBy(guid As String) As Object
        Return Value("SELECT LockedBy FROM dbo.CYVATRAGroup WHERE GPUID = '" & guid & "'", "LockedBy")
    End Function

    ''' <summary>
    ''' Waits for the two seeded members of Alpha Fire to be listed and for tmrProcess to stop.
    ''' Other test classes can reuse this.
    ''' </summary>
    Friend Shared Sub FindAlphaFire()
        Form.txbGroupName.Text = "Alpha"
        WaitFor(Function() Form.lbGDevice.Items.Count = 2 AndAlso Not Form.tmrProcess.Enabled)
    End Sub

    <Fact>
    Public Sub FindGroup_ByName_LocksItShowsItAndUnlocksOnClick()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAlphaFire()
                Assert.Equal({"Alpha Fire"}, Form.lbGroups.Items.Cast(Of String)())
                Assert.Equal("G-100", Form.txbGUID.Text)
                Assert.Equal("North", Form.txbRegion.Text)
                Assert.Equal("Fire", Form.txbmemberType.Text)
                Assert.True(Form.chkEnabled.Checked AndAlso Not Form.chkCAD.Checked AndAlso Form.chkActivationMembership.Checked)
                Assert.Equal("Gate code 1234", Form.txbInfoMember.Text)
                Assert.NotEqual("", Form.lbCreatedTS.Text)
                ' By default each member line is the pager ID, padding, then the description.
                Assert.Equal({"1001        Ann Smith", "1002        Bob Jones"}, Form.lbGDevice.Items.Cast(Of String)())
                Assert.Equal("Ann Operator", LockedBy("G-100"))
                ' Clicking back into the name box releases this account's lock and empties the
                ' member list.
                ClickOn(Form.txbGroupName)
                Assert.True(IsDBNull(LockedBy("G-100")))
                Assert.Empty(Form.lbGDevice.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub FindGroup_ByGuid_ShowsOwnLockAndRefusesAnotherUsersLock()
        Run(Sub()
                AddGroupsAndUsers()
                ' One group is locked by the account about to log in and the other by another
                ' account, with a lock time that the refusal message reports.
                Sql("UPDATE dbo.CYVATRAGroup SET LockedBy = 'Ann Operator' WHERE GPUID = 'G-200'")
                Sql("UPDATE dbo.CYVATRAGroup SET LockedBy = 'Other Operator', DT_LockedTime = dbo.getdate() WHERE GPUID = 'G-100'")
                LoginTests.LogIn()
                ' "G-2" matches only G-200. Its lock belongs to this account, so the group still
                ' loads.
                Form.txbGUID.Text = "G-2"
                WaitFor(Function() Form.txbGroupName.Text = "Bravo Rescue")
                Assert.Equal("South", Form.txbRegion.Text)
                ' The click releases the current group before the next GUID is typed.
                ClickOn(Form.txbGUID)
                Form.txbGUID.Text = "G-1"
                ' The search for G-100 hits the other account's lock, so it ends in a message box
                ' rather than a loaded group.
                WaitFor(Function() Messages.Count > 0)
                Assert.StartsWith("This record was locked by user Other Operator at ", Messages.Single())
                Assert.Empty(Form.lbGDevice.Items)
                Assert.Equal("", Form.txbRegion.Text)
                Assert.Equal("Other Operator", LockedBy("G-100"))
                ' Closing the form must release this account's own lock but leave the other
                ' account's lock untouched.
                Form.Close()
                Assert.True(IsDBNull(LockedBy("G-200")))
                Assert.Equal("Other Operator", LockedBy("G-100"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Members_SortByNameAndFindUsersNotInTheGroup()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAlphaFire()
                ' The radio button switches member lines to the name first and the pager ID last.
                Form.RadioButton1.Checked = True
                Assert.Equal("Ann Smith                1001", Form.lbGDevice.Items(0))
                ' "o" occurs in two user names, but only one of those users is outside the group.
                ' That single match also fills the device box with 1003.
                Form.txbUserSelect.Text = "o"
                WaitFor(Function() Form.txbUserDevice.Text = "1003")
                Assert.Equal({"Cat Brown                1003"}, Form.lbUserName.Items.Cast(Of String)())
                Form.txbUserSelect.Text = ""
                ' The prefix "100" matches all three seeded pager IDs.
                Form.txbUserDevice.Text = "100"
                WaitFor(Function() Form.lbUserName.Items.Count = 3)
                ' Selecting a listed user copies that user's name into txbUserSelect.
                Form.lbUserName.SelectedIndex = 1
                Assert.Equal("Bob Jones", Form.txbUserSelect.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddMember_InsertsItRefreshesTheListAndTellsPageDirect()
        Run(Sub()
                AddGroupsAndUsers()
                Using server = LogInConnected()
                    FindAlphaFire()
                    Form.txbUserSelect.Text = "Cat"
                    ' btnAdd only appears once a user outside the group is chosen, so the test
                    ' waits for it before pressing.
                    WaitFor(Function() Form.btnAdd.Visible)
                    Press(Form.btnAdd)
                    Assert.Equal(3, Form.lbGDevice.Items.Count)
                    Assert.Equal("1", Value("SELECT count(*) AS n FROM dbo.CYVATRAGroupMembers WHERE GPSQLID = 1 AND PagerID = '1003'", "n").ToString())
                    ' Adding a member reports both a membership change and a group change for
                    ' GPSQLID 1.
                    WaitFor(Function() server.Packets.Contains("MDSE|UPDATE|MEMBERSHIP|1") AndAlso server.Packets.Contains("MDSE|UPDATE|GROUP|1"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveMember_DeletesItRefreshesTheListAndTellsPageDirect()
        Run(Sub()
                AddGroupsAndUsers()
                Using server = LogInConnected()
                    FindAlphaFire()
                    ' The first entry is pager 1001. Clicking the list makes it the member that
                    ' btDELETE removes.
                    Form.lbGDevice.SelectedIndex = 0
                    ClickOn(Form.lbGDevice)
                    Press(Form.btDELETE)
                    Assert.Equal({"1002        Bob Jones"}, Form.lbGDevice.Items.Cast(Of String)())
                    Assert.Equal({"1002"}, Column("SELECT PagerID FROM dbo.CYVATRAGroupMembers", "PagerID"))
                    WaitFor(Function() server.Packets.Contains("MDSE|UPDATE|MEMBERSHIP|1"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintGroup_WritesPrintTabAndLogFileAndClearsAndTogglesInfo()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAlphaFire()
                ' The info button swaps the member list's label and shows the special information
                ' box.
                Press(Form.btnSinfoMember)
                Assert.True(Form.txbInfoMember.Visible)
                Assert.Equal("Special Information", Form.lbNameMembers.Text)
                Dim logged = LogWrittenBy(Sub() Press(Form.btnPrintGroup))
                ' Printing moves the form to the print tab, index 4.
                Assert.Equal(4, Form.TabControl1.SelectedIndex)
                ' The member's pager ID is written with a leading apostrophe, and the same text
                ' must appear both in the print tab and in the audit log.
                Dim printed = "Group: " & vbTab & "Alpha Fire" & vbCrLf & "Group GUID: " & vbTab & "G-100" & vbCrLf &
                    vbTab & vbTab & "Member: " & vbTab & "Ann Smith" & vbTab & "'1001"
                Assert.Contains(printed, Form.txbPrint.Text)
                Assert.Contains(printed, logged)
                Press(Form.btnClearPrint)
                Assert.Equal("", Form.txbPrint.Text)
            End Sub)
    End Sub
End Class
