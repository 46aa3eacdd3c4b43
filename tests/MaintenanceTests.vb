''' <summary>The Members tab and the Maintenance tab's users and device numbers.</summary>
Public Class MaintenanceTests
    ''' <summary>
    ''' Waits until tmrProcess is disabled, which means the timer-driven lookup started by typing
    ''' into a box has finished. Each finder below calls it after its own wait, so the next step
    ''' never runs while the form is still filling fields.
    ''' </summary>
    Private Shared Sub Settle()
        WaitFor(Function() Not Form.tmrProcess.Enabled)
    End Sub

    ''' <summary>
    ''' Typing device 1001 into the old-user device box loads that user into the new-user fields.
    ''' The wait on the name box proves the lookup ran, and Settle then lets the rest of the timed
    ''' work finish before the caller edits or presses anything.
    ''' </summary>
    Private Shared Sub FindAnnSmith()
        Form.txbOldUserDevice.Text = "1001"
        WaitFor(Function() Form.txbNewUserName.Text = "Ann Smith")
        Settle()
    End Sub

    ''' <summary>
    ''' Uses the same pattern on the number-change panel: old number 1002 fills txbMaintName and
    ''' lbMainGroup, which the ChangeNumber tests read and then act on.
    ''' </summary>
    Private Shared Sub FindBobsNumber()
        Form.txbOldNumber.Text = "1002"
        WaitFor(Function() Form.txbMaintName.Text = "Bob Jones")
        Settle()
    End Sub

    ''' <summary>
    ''' Returns description, region and network joined with spaces for each user row holding the
    ''' device, with rows joined by commas. An empty string therefore means no row, and a duplicate
    ''' device would show up as a comma.
    ''' </summary>
    Private Shared Function UserRow(device As String) As String
        Return String.Join(",", Column("SELECT Description || ' ' || Region || ' ' || Network AS v FROM dbo.CYVATRAUser WHERE PagerID = '" & device & "'", "v"))
    End Function

    <Fact>
    Public Sub FindMember_ByDescriptionAndByDevice_ShowsItAndItsGroups()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                ' Searching on the description text "Bob" finds a single member and fills the
                ' member panel. The list entry pads the device to a fixed width before the name.
                Form.txbMemberDescript.Text = "Bob"
                WaitFor(Function() Form.txbPagerID.Text = "1002")
                Assert.Equal({"1002       Bob Jones"}, Form.lstUserMember.Items.Cast(Of String)())
                ' Joins the four boxes with spaces, so one string checks description, region,
                ' network and vehicle together, including the vehicle taken from the member row.
                Assert.Equal("Bob Jones South Telstra Truck 2", String.Join(" ", Form.txbDescript.Text, Form.txbRegionMember.Text, Form.txbNetwork.Text, Form.txbVehicle.Text))
                Assert.Equal({"Alpha Fire"}, Form.lbMemberGroups.Items.Cast(Of String)())
                ' A device search replaces the earlier result. Device 1003 has no vehicle and no
                ' group, so the boxes must show the placeholder texts rather than keep the
                ' previous member's values.
                Form.txbMemberDevice.Text = "1003"
                WaitFor(Function() Form.txbPagerID.Text = "1003")
                Assert.Equal("Empty", Form.txbVehicle.Text)
                Assert.Equal({"Member not in any Groups"}, Form.lbMemberGroups.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeNumber_UpdatesTheDeviceAndTellsPageDirect()
        Run(Sub()
                AddGroupsAndUsers()
                Using server = LogInConnected()
                    FindBobsNumber()
                    Assert.Equal({"Alpha Fire"}, Form.lbMainGroup.Items.Cast(Of String)())
                    ' Moving 1002 to the free number 2002 must leave a row under 2002 and none
                    ' under 1002, so the key is changed rather than copied.
                    Form.txbNewNumber.Text = "2002"
                    Press(Form.btnChange)
                    Assert.Equal("Bob Jones South Telstra", UserRow("2002"))
                    Assert.Equal("", UserRow("1002"))
                    ' The packet names the old device, then the new one. Because it arrives
                    ' asynchronously after the press, it is polled for rather than checked once.
                    WaitFor(Function() server.Packets.Contains("MDSE|CHANGE|DEVICE|1002|2002"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeNumber_RefusesAnEmptyOrUsedNewNumber()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindBobsNumber()
                ' Tries an empty number and 1001, which another user already holds. Messages
                ' collects both refusals in this order, and the user's row stays under 1002.
                For Each number In {"", "1001"}
                    Form.txbNewNumber.Text = number
                    Press(Form.btnChange)
                Next
                Assert.Equal({"The new device is empty", "The device is already in user. Number can Not be changed"}, Messages)
                Assert.Equal("Bob Jones South Telstra", UserRow("1002"))
            End Sub)
    End Sub

    <Fact>
    Public Sub FindUser_ByNameListsMatchesAndPicksOneAndByDeviceShowsIt()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                ' The single letter "o" matches two users by name, so the list is filled instead
                ' of one user being loaded. Settle runs before anything is picked from it.
                Form.txbOldUserName.Text = "o"
                WaitFor(Function() Form.lbNewMemberDescript.Items.Count = 2)
                Settle()
                ' FindString selects the entry that begins with device 1003. The click loads that
                ' user, and the device box is disabled while a list pick is loaded.
                Form.lbNewMemberDescript.SelectedIndex = Form.lbNewMemberDescript.FindString("1003")
                ClickOn(Form.lbNewMemberDescript)
                Assert.Equal("Cat Brown", Form.txbNewUserName.Text)
                Assert.False(Form.txbNewUserDevice.Enabled)
                ' A device search that matches exactly one user loads it directly, including its
                ' region and network.
                Form.txbOldUserDevice.Text = "1001"
                WaitFor(Function() Form.txbNewUserName.Text = "Ann Smith")
                Assert.Equal("North Vodafone", Form.txbNewUserRegion.Text & " " & Form.txbNewUserNetwork.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddUser_InsertsTheUserWithTheCopiedRegionAndNetwork()
        Run(Sub()
                ' Runs without AddGroupsAndUsers, so device 1004 is free. Region and network typed
                ' into the combos reach the user's boxes only through their Change buttons, and
                ' those boxes are what btnNewUser inserts.
                LoginTests.LogIn()
                Press(Form.btnClear)
                Form.txbNewUserDevice.Text = "1004"
                Form.txbNewUserName.Text = "Dan Green"
                Form.cmbNewUserRegion.Text = "East"
                Press(Form.btnChangeRegionUser)
                Form.cmbNetworkNewUser.Text = "Telstra"
                Press(Form.btnChangeNetworkUser)
                Press(Form.btnNewUser)
                Assert.Equal("Dan Green East Telstra", UserRow("1004"))
                ' The log line lists device, region, network and name in brackets, in that order.
                Assert.Contains("Inserted into User [1004][East][Telstra][Dan Green]", Form.txbNewUpdateUser.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddUser_LogsEachRefusalAndRegionNotInListIsPutBack()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAnnSmith()
                ' The copy button refuses a region that is not in the combo's list and keeps the
                ' loaded user's North.
                Form.cmbNewUserRegion.Text = "Nowhere"
                Press(Form.btnChangeRegionUser)
                Assert.Equal("North", Form.txbNewUserRegion.Text)
                Press(Form.btnClear)
                ' Holds the four new-user boxes in the same order in which each entry array below
                ' fills them.
                Dim fields = {Form.txbNewUserDevice, Form.txbNewUserName, Form.txbNewUserRegion, Form.txbNewUserNetwork}
                ' Makes five attempts, each breaking one rule: empty device, a device already used
                ' (1001), empty name, empty region and empty network. All other fields are valid,
                ' so only that one rule can fail.
                For Each entry In {({"", "Dan", "East", "Telstra"}), ({"1001", "Dan", "East", "Telstra"}), ({"1004", "", "East", "Telstra"}),
                                   ({"1004", "Dan", "", "Telstra"}), ({"1004", "Dan", "East", ""})}
                    For i = 0 To 3
                        fields(i).Text = entry(i)
                    Next
                    Press(Form.btnNewUser)
                Next
                ' Each refusal is appended to the log box with the same "New FAILed." prefix. None
                ' of them inserts 1004 or alters the row under 1001.
                For Each refusal In {"User Device is empty", "User Device already exits", "User Name is empty", "Region is empty", "Network is empty"}
                    Assert.Contains("New FAILed. " & refusal, Form.txbNewUpdateUser.Text)
                Next
                Assert.Equal("", UserRow("1004"))
                Assert.Equal("Ann Smith North Vodafone", UserRow("1001"))
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateUser_WritesEachChangedFieldOrSaysNothingChanged()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAnnSmith()
                ' Pressing update with every loaded value unchanged writes nothing and logs only
                ' that no field changed.
                Press(Form.btnNewUserUpdate)
                Assert.Contains("Update: no fields were changed.", Form.txbNewUpdateUser.Text)
                ' Changes name and network. Each changed field gets its own success line, and the
                ' name change is also audited with its old and new value.
                Form.txbNewUserName.Text = "Ann Smythe"
                Form.cmbNetworkNewUser.Text = "Telstra"
                Press(Form.btnChangeNetworkUser)
                Press(Form.btnNewUserUpdate)
                Assert.Equal("Ann Smythe North Telstra", UserRow("1001"))
                Assert.Contains("Update User Name was successful", Form.txbNewUpdateUser.Text)
                Assert.Contains("Update User Network was successful", Form.txbNewUpdateUser.Text)
                Assert.Contains("Update [Name] was [Ann Smith] now set to [Ann Smythe]", Form.txbAudit.Text)
                ' A wider search frees the device box; a new number there moves the user loaded last.
                Form.txbOldUserDevice.Text = "100"
                ' Three devices begin with 100, so a list appears instead of a new load, and the
                ' user loaded last stays in the fields.
                WaitFor(Function() Form.lbNewMemberDescript.Items.Count = 3)
                Settle()
                ' Updating with 1009 moves the whole row, including the name and network just
                ' changed, so nothing remains under 1001.
                Form.txbNewUserDevice.Text = "1009"
                Press(Form.btnNewUserUpdate)
                Assert.Equal("Ann Smythe North Telstra", UserRow("1009"))
                Assert.Equal("", UserRow("1001"))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteUser_RemovesItFromEveryGroupAndTheUserTable()
        Run(Sub()
                AddGroupsAndUsers()
                ' Puts 1001 in group 2 as well, so the delete has to clear more than one
                ' membership. Only 1002's membership in group 1 is left afterwards.
                Sql("INSERT INTO dbo.CYVATRAGroupMembers (GPSQLID, PagerID) VALUES (2, '1001')")
                LoginTests.LogIn()
                FindAnnSmith()
                Press(Form.cmdDelete)
                Assert.Equal("", UserRow("1001"))
                Assert.Equal({"1002"}, Column("SELECT PagerID FROM dbo.CYVATRAGroupMembers", "PagerID"))
            End Sub)
    End Sub
End Class
