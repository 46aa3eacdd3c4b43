''' <summary>Groups on the Maintenance tab.</summary>
Public Class GroupEditTests
    ''' <summary>
    ''' Joins the group's columns with single spaces; concat_ws skips NULL columns but keeps empty
    ''' strings. So a group that has never been modified shows one account name (LockedBy), and an
    ''' empty Special_Information leaves two spaces, as in "t f f  &lt;account&gt;". If several rows
    ''' match, they are joined with commas; if none match, the result is "".
    ''' </summary>
    Private Shared Function GroupRow(guid As String) As String
        Return String.Join(",", Column("SELECT concat_ws(' ', GroupName, Region, GroupType, IsEnabled, CAD_Verified, Activation, Special_Information, LastModifiedBy, LockedBy) AS v " &
                                       "FROM dbo.CYVATRAGroup WHERE GPUID = '" & guid & "'", "v"))
    End Function

    ''' <summary>Picks both from their combos and copies them with their Change buttons.</summary>
    Private Shared Sub ChooseRegionAndType(region As String, type As String)
        ' Typing into a combo alone does not fill the group; the Change button copies the choice
        ' into the region or type field that the save reads.
        Form.cmbNewGroup.Text = region
        Press(Form.btnChangeRegionGroup)
        Form.cmbGroupType.Text = type
        Press(Form.btnChangeType)
    End Sub

    ''' <summary>
    ''' Typing a name prefix starts the search. The wait also requires tmrProcess to be off, so
    ''' later steps do not race with whatever that timer is still doing.
    ''' </summary>
    Private Shared Sub FindAlphaFire()
        ShowTab(Form.txbSearchGroupName)
        Form.txbSearchGroupName.Text = "Alpha"
        WaitFor(Function() Form.txbNewgroupName.Text = "Alpha Fire" AndAlso Not Form.tmrProcess.Enabled)
    End Sub

    <Fact>
    Public Sub FindGroup_ByNameShowsAndLocksItAndPicksFromTheGuidList()
        ' Each test starts from emptied tables whose identities restart, so Alpha Fire, inserted
        ' first, always gets GPSQLID 1.
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAlphaFire()
                Assert.Equal("G-100 1 North Fire Gate code 1234", String.Join(" ", Form.txbNewGroupGUID.Text, Form.txbGPSQLID.Text,
                             Form.txbNewGroupRegion.Text, Form.txbGroupType.Text, Form.txbInfo.Text))
                Assert.True(Form.chkEnabledNewgroup.Checked AndAlso Not Form.chkCADNewGroup.Checked AndAlso Form.chkActivation.Checked)
                ' Loading the group for editing locks it, so LockedBy holds the logged-in account
                ' while LastModifiedBy is still NULL and is skipped.
                Assert.Equal("Alpha Fire North Fire t f t Gate code 1234 Ann Operator", GroupRow("G-100"))
                ' "G-" is a prefix of both GUIDs, so the list must hold two entries before one is
                ' picked.
                Form.txbSearchGroupGUID.Text = "G-"
                WaitFor(Function() Form.lbSearchGroupName.Items.Count = 2 AndAlso Not Form.tmrProcess.Enabled)
                ' FindString returns the index of the first entry starting with "Bravo"; the click
                ' then loads that group into the edit fields.
                Form.lbSearchGroupName.SelectedIndex = Form.lbSearchGroupName.FindString("Bravo")
                ClickOn(Form.lbSearchGroupName)
                Assert.Equal("Bravo Rescue", Form.txbNewgroupName.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddGroup_InsertsItSetsLastModifiedByAndTellsPageDirect()
        Run(Sub()
                Using server = LogInConnected()
                    ' Clearing first empties fields left from any earlier load, so only what is
                    ' typed below is saved.
                    Press(Form.btnClearGroup)
                    Form.txbNewgroupName.Text = "Charlie Ambulance"
                    Form.txbNewGroupGUID.Text = "G-300"
                    ChooseRegionAndType("East", "Ambulance")
                    Form.chkEnabledNewgroup.Checked = True
                    Press(Form.btnNewGroup)
                    ' The boxes that were not ticked save as f. The empty information gives the
                    ' double space, and only LastModifiedBy is set.
                    Assert.Equal("Charlie Ambulance East Ambulance t f f  Ann Operator", GroupRow("G-300"))
                    Assert.Contains("Inserted into Group [Charlie Ambulance][G-300][East]", Form.txbGroupLog.Text)
                    ' The trailing 1 matches the new group's GPSQLID, which is 1 because no other
                    ' group exists.
                    WaitFor(Function() server.Packets.Contains("MDSE|UPDATE|GROUP|1"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AddGroup_LogsEachRefusal()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                Press(Form.btnClearGroup)
                ' Each entry breaks exactly one rule: an empty name, a duplicate name, an empty
                ' GUID, a duplicate GUID, an empty region. The refusals are then expected in that
                ' same order.
                For Each entry In {({"", "G-300", "East"}), ({"Alpha Fire", "G-300", "East"}), ({"Charlie", "", "East"}),
                                   ({"Charlie", "G-100", "East"}), ({"Charlie", "G-300", ""})}
                    Form.txbNewgroupName.Text = entry(0)
                    Form.txbNewGroupGUID.Text = entry(1)
                    Form.txbNewGroupRegion.Text = entry(2)
                    Press(Form.btnNewGroup)
                Next
                For Each refusal In {"Group Name is empty", "Group Name already exits -> Alpha Fire", "GUID is empty",
                                     "Group GUID already exists ->G-100", "Region is empty"}
                    Assert.Contains("New FAILed. " & refusal, Form.txbGroupLog.Text)
                Next
                ' The count stays at the two seeded groups, so none of the refused entries reached
                ' the table.
                Assert.Equal("2", Value("SELECT count(*) AS n FROM dbo.CYVATRAGroup", "n").ToString())
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateGroup_WritesEachChangedFieldAndTellsPageDirect()
        Run(Sub()
                AddGroupsAndUsers()
                Using server = LogInConnected()
                    FindAlphaFire()
                    Form.txbNewgroupName.Text = "Alpha Fire 2"
                    ChooseRegionAndType("South", "Rescue")
                    Form.chkEnabledNewgroup.Checked = False
                    Form.chkCADNewGroup.Checked = True
                    Form.chkActivation.Checked = False
                    Form.txbInfo.Text = "Side gate"
                    Press(Form.btnUpdateGroup)
                    ' Both account names now appear, because the update sets LastModifiedBy and
                    ' the earlier load set LockedBy.
                    Assert.Equal("Alpha Fire 2 South Rescue f t f Side gate Ann Operator Ann Operator", GroupRow("G-100"))
                    For Each field In {"GroupName", "Region", "GroupType", "Enabled", "CAD_Verified", "Activation", "Special Info"}
                        Assert.Contains("Update Group [" & field & "] was successful", Form.txbGroupLog.Text)
                    Next
                    WaitFor(Function() server.Packets.Contains("MDSE|UPDATE|GROUP|1"))
                    ' A second press with nothing edited must save nothing and log that instead.
                    Press(Form.btnUpdateGroup)
                    Assert.Contains("Update: no fields were changed.", Form.txbGroupLog.Text)
                    Press(Form.btnClearGroup)
                    ' Concatenating the four fields equals "" only if every one of them was
                    ' cleared.
                    Assert.Equal("", Form.txbNewgroupName.Text & Form.txbNewGroupGUID.Text & Form.txbNewGroupRegion.Text & Form.txbInfo.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateGroup_IsRefusedWhileAnotherUserHoldsTheLock()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                FindAlphaFire()
                ' The row is relocked under another account behind the form's back, after the
                ' form's own load had locked it.
                Sql("UPDATE dbo.CYVATRAGroup SET LockedBy = 'Other Operator' WHERE GPUID = 'G-100'")
                Form.txbNewgroupName.Text = "Alpha Fire 2"
                Press(Form.btnUpdateGroup)
                Assert.Equal({"Sorry record is locked by another user. Try again later"}, Messages)
                ' The row keeps its old values and the other account's lock, so the refused update
                ' wrote nothing.
                Assert.Equal("Alpha Fire North Fire t f t Gate code 1234 Other Operator", GroupRow("G-100"))
            End Sub)
    End Sub
End Class
