' Handles the events of the editor form and passes user actions to helper objects held as fields:
' AdoGroups2 for group, member and user data, PKF for key activity and add or update logic,
' PasswrdCheck for login and locking, and TCPMTEL for the network link. Load reads the settings,
' chooses locked mode or debug mode, loads regions and networks, and starts timers that drive PKF
' updates, the TCP link and the title bar. Search boxes come in pairs, and clicking one clears the
' other so that only one key holds text. Each box reports its edits to PKF.ResetKeyActivity with
' its own index. A minute-of-hour deadline in TimeExpired is set at load and on every tab change,
' and each connection tick shows it in the title as a countdown.
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form creates one instance of each helper, and every handler below uses that same
    ''' instance, so state kept inside a helper lasts across events for the life of the form.
    ''' </summary>
    Public AdoGroups2 As New ADOGroups()
    Public Apps_IO As New AppSettingsIO()
    Public MS As New SecureSystem
    Public AL As New Logging
    Public PKF As New Processkey
    Public GV As New ValidationLogic
    Public PasswrdCheck As New Psswrd
    Public TCPMTEL As New MTELTCP
    Public SWF As New FileSysM
    Public TT As New ToolTip
    ''' <summary>
    ''' Base moment for the time arithmetic. Because it falls exactly at midnight, the Minutes part
    ''' of any span measured from it equals the minute of the current hour.
    ''' </summary>
    Shared centuryBegin As New DateTime(2001, 1, 1)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AdoGroups2.GetAllGroups()

    End Sub

    ''' <summary>
    ''' The order matters here. Settings are read before the Debug test, and the region and network
    ''' lists are loaded before the database is closed. The timers only tick after Load returns on
    ''' the UI thread, so InitKeyFunctions always runs before the first UpdateKeyFunctions.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim thisDate As DateTime = DateTime.Now     ' Create a new instance and assign it the current system date and time
        Dim elapsedTicks As Long = thisDate.Ticks - centuryBegin.Ticks
        Dim elapsedSpan As New TimeSpan(elapsedTicks)
        ' TimeLeft is the current minute, 0 to 59. For example, at 10:20 it is 20, so TimeExpired
        ' becomes 23, three minutes ahead.
        TimeLeft = elapsedSpan.Minutes
        ' Minutes 57 to 59 are folded to 0, so the deadline stays within the hour. At 10:58
        ' TimeExpired becomes 3 instead of 61.
        If TimeLeft > 56 Then
            TimeLeft = 0
        End If
        TimeExpired = TimeLeft + 3
        Apps_IO.ReadAllSettings()

        ' In VB, comparing a String to Nothing with = is also true for an empty string. A missing
        ' or blank Debug value therefore takes the same locked path as "False".
        If ADOGroups.Debug = Nothing Then
            PasswrdCheck.LockEditor()
            clrW02.Visible = False
            TCPMTEL.StartConnection()
        Else
            If ADOGroups.Debug = "False" Then
                PasswrdCheck.LockEditor()
                clrW02.Visible = False
                TCPMTEL.StartConnection()
            Else
                ' Any other Debug value gives the debug path. It sets the login name, shows the
                ' clrW02 button and does not start the TCP connection here.
                PasswrdCheck.SetLoginName()
                clrW02.Visible = True
            End If
        End If

        Me.Text = "CYVATRA Editor BETA " & VersionRelease & "          BELTEREL Communications 2023"
        LastSearch = True
        tmrProcess.Enabled = True
        tmrConnection.Enabled = True
        PKF.InitKeyFunctions()
        LastTab = 0
        AdoGroups2.GetALLRegionsGroup()
        AdoGroups2.GetNetworks()
        AdoGroups2.CloseDatabase()
        tmrTCP.Enabled = True
        ' Places the information box at a fixed spot, where btnInfo_Click later shows or hides it.
        txbInfo.Top = 36
        txbInfo.Left = 16

    End Sub
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' The Visible test stops the device filter from being applied while the form is still
        ' being built and not yet shown. RadioButton2 has no such test.
        If RadioButton1.Checked = True Then
            If Me.Visible() = True Then AdoGroups2.SetMemberFilterDevice(True)
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            AdoGroups2.SetMemberFilterDevice(False)
        End If
    End Sub

    ''' <summary>
    ''' Each text box passes its text to ResetKeyActivity with a different index. The indexes run
    ''' from 0 to 11 across this form: 0 user select, 1 user device, 2 member description, 3 old
    ''' number, 4 member device, 5 old user device, 6 old user name, 7 search group GUID, 8 search
    ''' group name, 9 GUID, 10 group name, 11 log name.
    ''' </summary>
    Private Sub txbUserSelect_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbUserSelect.TextChanged
        PKF.ResetKeyActivity(txbUserSelect.Text, 0)
    End Sub

    Private Sub txbUserSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbUserSelect.Click
        ' Clicking a search box clears its partner. The change fires the partner's TextChanged, so
        ' PKF also receives that box's empty text.
        If Not txbUserDevice.Text = "" Then
            txbUserDevice.Text = ""
        End If
    End Sub

    Private Sub txbUserDevice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbUserDevice.TextChanged
        PKF.ResetKeyActivity(txbUserDevice.Text, 1)
    End Sub

    Private Sub txbUserDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbUserDevice.Click
        If Not txbUserSelect.Text = "" Then
            txbUserSelect.Text = ""
        End If
    End Sub

    Private Sub txbGUID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbGUID.TextChanged
        PKF.ResetKeyActivity(txbGUID.Text, 9)
    End Sub

    Private Sub txbGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbGroupName.TextChanged
        PKF.ResetKeyActivity(txbGroupName.Text, 10)
    End Sub

    ''' <summary>
    ''' Besides clearing the GUID box, choosing search by name releases the group lock and clears
    ''' the shown membership before a new group is found. txbGUID_Click below does the same in the
    ''' other direction.
    ''' </summary>
    Private Sub txbGroupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbGroupName.Click
        If Not txbGUID.Text = "" Then
            txbGUID.Text = ""
        End If
        AdoGroups2.UNLOCKGROUP()
        AdoGroups2.ClearGroupMembership()
    End Sub

    Private Sub txbGUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbGUID.Click
        If Not txbGroupName.Text = "" Then
            txbGroupName.Text = ""
        End If
        AdoGroups2.UNLOCKGROUP()
        AdoGroups2.ClearGroupMembership()
    End Sub

    ''' <summary>
    ''' The delete and add buttons are hidden after each lookup. They come back only through a new
    ''' click in lbGDevice or the user-device list.
    ''' </summary>
    Private Sub btSearchGuid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AdoGroups2.GetGroupfromGUID(txbGUID.Text)
        btDELETE.Visible = False
        btnAdd.Visible = False
    End Sub

    Private Sub lbGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbGroups.Click
        ' The text is cleared first so that TextChanged fires, and ResetKeyActivity runs, even
        ' when the same group is clicked again. Assigning an identical string would raise no
        ' event.
        txbGroupName.Text = ""
        txbGroupName.Text = lbGroups.Text
    End Sub

    Private Sub lbGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbGroups.SelectedIndexChanged
        txbGroupName.Text = lbGroups.Text
    End Sub

    Private Sub btDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDELETE.Click
        ' Only the selected row index is passed, so the member is removed by its position in
        ' lbGDevice. Afterwards the toggle flag is reset, so the next click on the list selects
        ' again.
        If Not IsNothing(lbGDevice.SelectedItem) Then
            AdoGroups2.DeleteMemberGroup(lbGDevice.SelectedIndex)
            btDELETE.Visible = False
            lbGDeviceWasSelected = False
        Else
            MsgBox("Please select a User Device to Add")
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The insert uses whatever is in txbUserDevice. RefreshGroupfromGUID then reloads the
        ' group so the new member appears.
        If Not txbUserDevice.Text = "" Then
            AdoGroups2.InsertRecordUserName(txbUserDevice.Text)
            AdoGroups2.RefreshGroupfromGUID()
        Else
            MsgBox("Please select a User Device to Add")
        End If
    End Sub
    ''' <summary>
    ''' Picking from the user-device list drops any selection in lbUserName and offers the add
    ''' button. A single click and a double click have the same effect.
    ''' </summary>
    Private Sub lbUsersDevice_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lbUserName.SelectedItems.Clear()
        btnAdd.Visible = True
    End Sub
    Private Sub lbUsersDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lbUserName.SelectedItems.Clear()
        btnAdd.Visible = True
    End Sub


    Private Sub lbGDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbGDevice.SelectedIndexChanged
        lbUserName.Items.Clear()
    End Sub


    Private Sub lbGDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbGDevice.Click
        ' Each click flips the flag, and the delete button follows it. For example, a first click
        ' selects a row and shows delete, and a second click clears the selection and hides it
        ' again.
        lbGDeviceWasSelected = Not lbGDeviceWasSelected
        btDELETE.Visible = lbGDeviceWasSelected
        If lbGDeviceWasSelected = False Then
            lbGDevice.ClearSelected()
        End If
    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected, and that value is passed on unchanged.
    ''' </summary>
    Private Sub lbUserName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbUserName.SelectedIndexChanged
        AdoGroups2.LoadUserTableDisplay(lbUserName.SelectedIndex)
    End Sub

    Private Sub btnValidateGUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lstUserMember_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUserMember.SelectedIndexChanged
        AdoGroups2.LoadUserMemberTabDisplay(lstUserMember.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Click repeats the SelectedIndexChanged load, so clicking the row that is already selected
    ''' still refreshes the member display.
    ''' </summary>
    Private Sub lstUserMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUserMember.Click
        AdoGroups2.LoadUserMemberTabDisplay(lstUserMember.SelectedIndex)
    End Sub

    Private Sub btnChangeType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeType.Click
        ' A red foreground marks a group field edited since the last update. btnUpdateGroup_Click
        ' sets these fields back to black.
        txbGroupType.Text = cmbGroupType.Text
        txbGroupType.BackColor = SystemColors.HighlightText
        txbGroupType.ForeColor = Color.Red

    End Sub

    Private Sub btnSinfoMember_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSinfoMember.Click
        ' Toggles the special-information box over the member list. The button colours and the
        ' heading label switch together, so they always match the box that is showing.
        txbInfoMember.Visible = Not txbInfoMember.Visible
        If txbInfoMember.Visible Then
            txbInfoMember.BringToFront()
            btnSinfoMember.BackColor = SystemColors.HighlightText
            btnSinfoMember.ForeColor = Color.Red
            lbNameMembers.Text = "Special Information"
        Else
            btnSinfoMember.BackColor = SystemColors.ButtonFace
            btnSinfoMember.ForeColor = Color.Black
            lbNameMembers.Text = "Members"
        End If

    End Sub


    Private Sub txbMemberDescript_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbMemberDescript.TextChanged
        PKF.ResetKeyActivity(txbMemberDescript.Text, 2)
    End Sub

    Private Sub txbMemberDescript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbMemberDescript.Click
        ' Clicking either member search box clears the other and empties the member display, ready
        ' for a fresh search.
        If Not txbMemberDevice.Text = "" Then
            txbMemberDevice.Text = ""
        End If
        AdoGroups2.ClearMemberDisplay()


    End Sub

    Private Sub txbMemberDevice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbMemberDevice.TextChanged
        PKF.ResetKeyActivity(txbMemberDevice.Text, 4)
    End Sub

    Private Sub txbMemberDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbMemberDevice.Click
        If Not txbMemberDescript.Text = "" Then
            txbMemberDescript.Text = ""
        End If
        AdoGroups2.ClearMemberDisplay()


    End Sub


    Private Sub txbOldNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbOldNumber.TextChanged
        PKF.ResetKeyActivity(txbOldNumber.Text, 3)
    End Sub


    Private Sub txbOldNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbOldNumber.Click
    End Sub


    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ' Only the new number is passed, and any use of the old number is left to PKF.
        PKF.DoNumberChange(txbNewNumber.Text)

    End Sub


    Private Sub txbOldUserDevice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbOldUserDevice.TextChanged
        PKF.ResetKeyActivity(txbOldUserDevice.Text, 5)
    End Sub


    ''' <summary>
    ''' Clears the partner box, then calls ClearMaintenanceMemberDisplay with True. btnClear_Click
    ''' calls the same method with False.
    ''' </summary>
    Private Sub txbOldUserDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbOldUserDevice.Click
        If Not txbOldUserName.Text = "" Then
            txbOldUserName.Text = ""
        End If
        AdoGroups2.ClearMaintenanceMemberDisplay(True)
    End Sub


    Private Sub txbOldUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbOldUserName.TextChanged
        PKF.ResetKeyActivity(txbOldUserName.Text, 6)
    End Sub


    Private Sub txbOldUserName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbOldUserName.Click
        If Not txbOldUserDevice.Text = "" Then
            txbOldUserDevice.Text = ""
        End If
        AdoGroups2.ClearMaintenanceMemberDisplay(True)
    End Sub


    Private Sub lbNewMemberDescript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbNewMemberDescript.Click
        AdoGroups2.LoadMaintenaceTabMemberDisplay(lbNewMemberDescript.SelectedIndex)
    End Sub

    Private Sub btnNewUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewUser.Click
        PKF.AddNewUser()
    End Sub

    Private Sub btnNewUserUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewUserUpdate.Click
        PKF.DoUserUpdate()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        AdoGroups2.ClearMaintenanceMemberDisplay(False)
    End Sub

    Private Sub btnChangeNetworkUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNetworkUser.Click
        ' Copies the chosen network into the user form and marks it red as edited. The TextChanged
        ' handler below then sets its highlight background.
        txbNewUserNetwork.Text = cmbNetworkNewUser.Text
        txbNewUserNetwork.ForeColor = Color.Red

    End Sub

    Private Sub btnChangeRegionUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeRegionUser.Click
        txbNewUserRegion.Text = cmbNewUserRegion.Text
        txbNewUserRegion.ForeColor = Color.Red
        ' After the region text is copied, PKF checks it. btnChangeRegionGroup_Click below does
        ' the same for groups.
        PKF.CheckRegionTextMember()
    End Sub

    Private Sub txbNewUserName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txbNewUserName.Click
        txbNewUserName.ForeColor = Color.Red
    End Sub
    Private Sub txbNewUserNetwork_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txbNewUserNetwork.TextChanged
        txbNewUserNetwork.BackColor = SystemColors.HighlightText

    End Sub

    Private Sub txbNewUserRegion_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txbNewUserRegion.TextChanged
        txbNewUserRegion.BackColor = SystemColors.HighlightText
    End Sub

    Private Sub txbSearchGroupGUID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbSearchGroupGUID.TextChanged
        PKF.ResetKeyActivity(txbSearchGroupGUID.Text, 7)
    End Sub
    Private Sub txbSearchGroupGUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbSearchGroupGUID.Click
        If Not txbSearchGroupName.Text = "" Then
            txbSearchGroupName.Text = ""
        End If
        ' Both group search boxes call ClearGroupDisplay with True, while the clear button calls
        ' it with False.
        AdoGroups2.ClearGroupDisplay(True)
    End Sub

    Private Sub txbSearchGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbSearchGroupName.TextChanged
        PKF.ResetKeyActivity(txbSearchGroupName.Text, 8)
    End Sub
    Private Sub txbSearchGroupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbSearchGroupName.Click
        If Not txbSearchGroupGUID.Text = "" Then
            txbSearchGroupGUID.Text = ""
        End If
        AdoGroups2.ClearGroupDisplay(True)
    End Sub


    Private Sub lbSearchGroupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbSearchGroupName.Click
        AdoGroups2.LoadMaintenaceTabGroupDisplay(lbSearchGroupName.SelectedIndex)
    End Sub

    Private Sub btnChangeRegionGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeRegionGroup.Click
        txbNewGroupRegion.Text = cmbNewGroup.Text
        txbNewGroupRegion.BackColor = SystemColors.HighlightText
        txbNewGroupRegion.ForeColor = Color.Red
        PKF.CheckRegionTextGroup()
    End Sub

    Private Sub btnPrintGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintGroup.Click
        ' Setting SelectedIndex to 4 raises TabControl1_SelectedIndexChanged when the tab actually
        ' changes, and that resets TimeExpired as well.
        AdoGroups2.PrintLogString()
        TabControl1.SelectedIndex = 4
    End Sub

    Private Sub btnNewGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewGroup.Click
        PKF.AddNewGroup()

    End Sub

    Private Sub btnUpdateGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdateGroup.Click
        ' The group update runs first. Only then are the six group fields that the edit handlers
        ' mark red set back to black.
        PKF.DoGroupUpdate()
        txbNewGroupRegion.ForeColor = Color.Black
        txbNewgroupName.ForeColor = Color.Black
        chkEnabledNewgroup.ForeColor = Color.Black
        chkCADNewGroup.ForeColor = Color.Black
        chkActivation.ForeColor = Color.Black
        txbGroupType.ForeColor = Color.Black

    End Sub

    Private Sub txbNewgroupName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txbNewgroupName.Click
        txbNewgroupName.ForeColor = Color.Red
    End Sub

    Private Sub btnClearGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearGroup.Click
        AdoGroups2.ClearGroupDisplay(False)
    End Sub

    Private Sub chkCADNewGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkCADNewGroup.Click
        chkCADNewGroup.ForeColor = Color.Red
    End Sub

    Private Sub chkEnabledNewgroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkEnabledNewgroup.Click
        chkEnabledNewgroup.ForeColor = Color.Red
    End Sub

    Private Sub chkActivation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkActivation.Click
        chkActivation.ForeColor = Color.Red

    End Sub

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfo.Click
        ' Shows or hides the information box, and the GroupBox3 caption follows it.
        txbInfo.Visible = Not txbInfo.Visible
        If txbInfo.Visible Then
            GroupBox3.Text = ("Special Information")
        Else
            GroupBox3.Text = ("Members")
        End If

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
        PasswrdCheck.DoLogIN()

    End Sub

    Private Sub btnLock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLock.Click
        ' Locks the editor, then shows the password entry and hides the login-name controls. The
        ' password box is emptied so that no earlier entry stays in it.
        PasswrdCheck.LockEditor()
        lbOldPassword.Visible = True
        txbPassword.Visible = True
        cmbLogName.Visible = False
        txbLogName.Visible = False
        lbLoginName.Visible = False
        txbPassword.Text = ""

    End Sub

    Private Sub btnNewPassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewPassword.Click
        PasswrdCheck.ActivateNewpassword()

    End Sub

    Private Sub cmbLogName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLogName.SelectedIndexChanged
        ' Setting the text fires txbLogName_TextChanged, so picking a name from the combo box also
        ' reports key activity with index 11.
        txbLogName.Text = cmbLogName.SelectedItem
    End Sub

    Private Sub txbLogName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txbLogName.TextChanged
        PKF.ResetKeyActivity(txbLogName.Text, 11)
    End Sub

    Private Sub txbLogName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txbLogName.Click
        PasswrdCheck.ClearAllPasswordDisplay()
    End Sub

    Private Sub btnClearPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearPrint.Click
        AL.ClearPrintLog()
    End Sub

    ''' <summary>
    ''' Periodic driver for PKF's key functions. It runs on the UI thread, so it can read the form's
    ''' controls directly.
    ''' </summary>
    Private Sub tmrProcess_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrProcess.Tick
        PKF.UpdateKeyFunctions()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim thisDate As DateTime = DateTime.Now     ' Create a new instance and assign it the current system date and time
        Dim elapsedTicks As Long = thisDate.Ticks - centuryBegin.Ticks
        Dim elapsedSpan As New TimeSpan(elapsedTicks)

        ' Re-runs the search for the tab being entered, using whatever key is already typed. On
        ' tab 1 the pager ID is used in preference to the description. On tab 2 the user lookup
        ' and the group lookup can both run. Tabs 3 to 5 trigger no lookup.
        Select Case TabControl1.SelectedIndex
            Case 0
                If Not txbGroupName.Text = "" Then
                    AdoGroups2.GetSortedGroupName(txbGroupName.Text)
                End If
            Case 1
                If Not txbPagerID.Text = "" Then
                    AdoGroups2.GetSortedUser(txbPagerID.Text, "PagerID")
                ElseIf Not txbDescript.Text = "" Then
                    AdoGroups2.GetSortedUser(txbDescript.Text, "Description")
                End If
            Case 2
                If Not txbNewUserDevice.Text = "" Then
                    AdoGroups2.GetSortedOldUser(txbNewUserDevice.Text, "PagerID")
                End If
                If Not txbNewGroupGUID.Text = "" Then
                    AdoGroups2.GetSortedGroup(txbNewGroupGUID.Text, "GPUID")
                End If
            Case 3
            Case 4
            Case 5
        End Select
        ' Every tab change moves the deadline to TimeActive minutes after the current minute,
        ' wrapping past the hour. For example, at minute 50 with TimeActive 15, 65 is over 60, so
        ' TimeExpired = 15 - (60 - 50) = 5. A sum of exactly 60 is kept as 60.
        If (elapsedSpan.Minutes + TimeActive) > 60 Then
            TimeExpired = TimeActive - (60 - elapsedSpan.Minutes)
        Else
            TimeExpired = elapsedSpan.Minutes + TimeActive
        End If
        LastTab = TabControl1.SelectedIndex

    End Sub



    Private Sub tmrConnection_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrConnection.Tick
        Dim thisDate As DateTime = DateTime.Now     ' Create a new instance and assign it the current system date and time
        Dim elapsedTicks As Long = thisDate.Ticks - centuryBegin.Ticks
        Dim elapsedSpan As New TimeSpan(elapsedTicks)

        Dim strTCPconection As String
        ' The status text is chosen from TCPMTEL's connection flag on every tick, so the title
        ' follows the link state.
        If TCPMTEL.IsConnection = True Then
            strTCPconection = "Connected to PageDirect"
        Else
            strTCPconection = "Not connected to PageDirect"
        End If
        ' Shows the minutes left until the deadline. For example, at minute 20 with TimeExpired 23
        ' it shows 3. When the deadline has wrapped, for example minute 50 and TimeExpired 5, it
        ' shows 60 - 50 + 5 = 15. In VB the arithmetic binds tighter than &, so each count is
        ' worked out before it is joined into the text.
        If TimeExpired > elapsedSpan.Minutes Then
            Me.Text = "CYVATRA Editor BETA " & VersionRelease & "          BELTEREL Communications 2023        Expires in " & TimeExpired - elapsedSpan.Minutes & " Minutes" & "        " & strTCPconection
        Else
            Me.Text = "CYVATRA Editor BETA " & VersionRelease & "          BELTEREL Communications 2023        Expires in " & 60 - elapsedSpan.Minutes + TimeExpired & " Minutes" & "        " & strTCPconection
        End If
    End Sub

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        'clean-up for form1 if necessary
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Shutdown order: group locks are cleared first, the database is closed next, and the TCP
        ' link is closed last.
        AdoGroups2.ClearLocks()
        AdoGroups2.CloseDatabase()
        TCPMTEL.CloseConnection()
    End Sub


    Private Sub clrW02_Click(sender As Object, e As EventArgs) Handles clrW02.Click
        ' Resets the W02 and W01 clients: both states go to 0, W02 is set to disabled (0) and W01
        ' to enabled (1). This button is shown only in debug mode.
        AdoGroups2.ChangeClient("W02", 0, "State")
        AdoGroups2.ChangeClient("W02", 0, "Enable")
        AdoGroups2.ChangeClient("W01", 0, "State")
        AdoGroups2.ChangeClient("W01", 1, "Enable")

    End Sub

    Private Sub tmrTCP_Tick(sender As Object, e As EventArgs) Handles tmrTCP.Tick
        ' Each tick hands control to TCPMTEL to service the connection opened at load.
        TCPMTEL.RunConnection()

    End Sub

    Private Sub tmrWDOG_Tick(sender As Object, e As EventArgs) Handles tmrWDOG.Tick
        ' Sends a fixed "WDOG" packet over the TCP link on each tick of this timer.
        TCPMTEL.SendPacket("WDOG")
    End Sub

    Private Sub btnGetAllGroups_Click(sender As Object, e As EventArgs) Handles btnGetAllGroups.Click
        AdoGroups2.PrintAllGroups()

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ' Deletes by the device text in the new-user box, whatever it holds at the moment of the
        ' click.
        AdoGroups2.DeleteUser(txbNewUserDevice.Text)

    End Sub

    Private Sub txbInfo_TextChanged(sender As Object, e As EventArgs) Handles txbInfo.TextChanged

    End Sub

    Private Sub txbGroupType_TextChanged(sender As Object, e As EventArgs) Handles txbGroupType.TextChanged

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' This is the standard form disposal pattern. The components container is released
            ' only on an explicit dispose, and the Finally block makes sure the base Dispose runs
            ' even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
