' Applies Form1 edits to user and group records through ADOGroups and reports each outcome through
' Logging's text boxes, the audit log and message boxes. The update methods compare every form
' field with the row cached in GetGroupListItem or GetMemberListItem, issue one change per field
' that differs, and then look the record up again. The add methods run a chain of checks in which
' the first failure logs its reason and stops. Search boxes are debounced: ResetKeyActivity arms a
' numbered slot and starts tmrProcess. UpdateKeyFunctions advances every armed slot by 100 per
' call, runs that slot's search once it passes 500, and turns tmrProcess off when no slot is
' armed.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports SyneVia.Form1


Public Class Processkey

    Public AdoGroups2 As New SyneVia.ADOGroups
    Public AL As New Logging
    ''' <summary>
    ''' Per-slot debounce counters, indexed by key number; at or below 500 the slot is still
    ''' waiting, and above 500 its search is due.
    ''' </summary>
    Dim keytimer(15) As Integer
    ''' <summary>
    ''' 1 marks a slot armed by ResetKeyActivity and 0 marks it idle; only armed slots are counted
    ''' or searched. Both arrays hold 16 entries, but the loops visit only 0 to 14.
    ''' </summary>
    Dim keytimerstate(15) As Integer
    Public PPW As New Psswrd
    Public TCPMTEL As New MTELTCP

    ''' <summary>
    ''' Both shared fields are declared without a type, so they are Object and one value is shared
    ''' by every Processkey instance; SetFoundUser writes UserCompleted.
    ''' </summary>
    Public Shared UserCompleted
    Public Shared GSQLUID

    Private ReadOnly mainform As System.Windows.Forms.Form


    'methods
    Sub SetFoundUser(ByVal inputbool As Boolean)
        UserCompleted = inputbool
    End Sub

    ''' <summary>
    ''' Moves a device number from txbOldNumber to txbNewNumber only when the new box is filled and
    ''' no user already holds that number. The MTEL packet is sent only after the database change
    ''' succeeds. The occupancy lookup uses the newnumber argument, while the update and the packet
    ''' read the text boxes.
    ''' </summary>
    Sub DoNumberChange(ByVal newnumber As String)
        With Form1
            If .txbNewNumber.Text <> "" Then
                AL.AddMainLog("Starting Number Change")
                AL.AddMainLog("Looking for New Number in User table [" & .txbNewNumber.Text & "]")

                ' An empty result from GetUserfromDevice is taken as no user holding the number;
                ' any other value blocks the change.
                If AdoGroups2.GetUserfromDevice(newnumber) = "" Then
                    AL.AddMainLog("New Number NOT in User table")

                    AL.AddMainLog("Change Old number to new in User table [" & .txbNewNumber.Text & "]")
                    If AdoGroups2.ChangeUserDevice(.txbOldNumber.Text, .txbNewNumber.Text, "PagerID") Then
                        AL.AddMainLog("Finished Number Change")
                        ' Pipe-separated notice; for example, old 1234 and new 5678 give
                        ' MDSE|CHANGE|DEVICE|1234|5678.
                        TCPMTEL.SendPacket("MDSE|CHANGE|DEVICE|" & .txbOldNumber.Text & "|" & .txbNewNumber.Text)
                    Else
                        MsgBox("Failed to UPDATE old number to new")
                    End If
                Else
                    MsgBox("The device is already in user. Number can Not be changed")


                End If
            Else
                MsgBox("The new device is empty")

            End If

        End With
    End Sub

    ''' <summary>
    ''' Writes each changed group field as its own UPDATE keyed by GPSQLID, so a failure in one
    ''' field does not stop the others. Every block is guarded by a non-empty txbNewGroupGUID. An
    ''' empty GUID box therefore skips all updates and only logs that nothing changed.
    ''' </summary>
    Sub DoGroupUpdate()

        With Form1.txbNewGroupGUID
            ' The lock check runs before any statement is built, so a locked record gets no
            ' partial update.
            If AdoGroups2.IS_LOCKED(.Text) Then
                MsgBox("Sorry record is locked by another user. Try again later")
                AL.AddNewGroupUpdateLog("Sorry record is locked by another user. Try again later")
                Exit Sub
            End If
        End With


        With Form1

            Dim RS_UPDATE As String

            ' Set once any field differs, whether its UPDATE succeeded or failed. It decides
            ' whether LastModifiedBy is stamped and the change is sent out.
            Dim changergrp As Boolean

            If .txbNewGroupGUID.Text <> "" Then

                ' Cached group list indices used here are 0 GUID, 1 name, 2 region, 8 type, 4
                ' enabled, 5 CAD verified, 6 activation and 7 special information.
                If AdoGroups2.GetGroupListItem(0) <> .txbNewGroupGUID.Text Then

                    ' Single quotes are doubled for the SQL literal. GPSQLID goes through CInt,
                    ' which throws if txbGPSQLID is empty or not numeric. Keying on GPSQLID lets
                    ' the GUID itself be changed.
                    RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET GPUID = '" & .txbNewGroupGUID.Text.Replace("'", "''") & "' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"

                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        ' The old value is read from GetGroupListItem after the UPDATE; the record
                        ' is not looked up again until GetSortedGroup after the last field.
                        AL.AddAuditLog("Update Group [GUID] was [" & AdoGroups2.GetGroupListItem(0) & "] now set to [" & .txbNewGroupGUID.Text & "]")
                        AL.AddNewGroupUpdateLog("Update Group [GUID] was successful for GPSQLID " & .txbGPSQLID.Text)
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Group GUID")
                    End If


                    changergrp = True

                End If
            End If

            ' This block is guarded by the GUID box, not the name box, so an empty name box
            ' differing from the cached name writes an empty GroupName.
            If .txbNewGroupGUID.Text <> "" Then

                If AdoGroups2.GetGroupListItem(1) <> .txbNewgroupName.Text Then

                    RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET GroupName = '" & .txbNewgroupName.Text.Replace("'", "''") & "' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"

                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        AL.AddAuditLog("Update Group [GroupName] was [" & AdoGroups2.GetGroupListItem(1) & "] now set to [" & .txbNewgroupName.Text & "]")
                        AL.AddNewGroupUpdateLog("Update Group [GroupName] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Group Name")
                    End If

                    changergrp = True

                End If
            End If

            If .txbNewGroupGUID.Text <> "" Then

                If AdoGroups2.GetGroupListItem(2) <> .txbNewGroupRegion.Text Then

                    RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET Region = '" & .txbNewGroupRegion.Text.Replace("'", "''") & "' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"

                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        AL.AddAuditLog("Update Group [Region] was [" & AdoGroups2.GetGroupListItem(2) & "] now set to [" & .txbNewGroupRegion.Text & "]")
                        AL.AddNewGroupUpdateLog("Update Group [Region] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Group Region")
                    End If

                    changergrp = True

                End If
            End If

            If .txbNewGroupGUID.Text <> "" Then

                If AdoGroups2.GetGroupListItem(8) <> .txbGroupType.Text Then

                    RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET GroupType = '" & .txbGroupType.Text.Replace("'", "''") & "' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"

                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        AL.AddAuditLog("Update Group [GroupType] was [" & AdoGroups2.GetGroupListItem(8) & "] now set to [" & .txbGroupType.Text & "]")
                        AL.AddNewGroupUpdateLog("Update Group [GroupType] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Group Type")
                    End If

                    changergrp = True

                End If
            End If

            If .txbNewGroupGUID.Text <> "" Then

                ' Cleared so the previous field's statement is never rerun when this flag has not
                ' changed.
                RS_UPDATE = ""

                ' Cached flags are compared with the string True, and any other stored value
                ' counts as false. For example, stored False with the box ticked writes 'True',
                ' while stored True with the box ticked leaves RS_UPDATE empty and sends nothing.
                If AdoGroups2.GetGroupListItem(4) <> "True" Then
                    If .chkEnabledNewgroup.Checked Then
                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET IsEnabled = 'True' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"
                    End If
                Else
                    If Not .chkEnabledNewgroup.Checked Then
                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET IsEnabled = 'False' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"
                    End If
                End If

                If RS_UPDATE <> "" Then
                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        ' Checked is concatenated as True or False, so the audit line reads like
                        ' the stored value.
                        AL.AddAuditLog("Update Group [IsEnabled] was [" & AdoGroups2.GetGroupListItem(4) & "] now set to [" & .chkEnabledNewgroup.Checked & "]")
                        AL.AddNewGroupUpdateLog("Update Group [Enabled] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Enabled Field")
                    End If
                    changergrp = True

                End If
            End If

            If .txbNewGroupGUID.Text <> "" Then

                RS_UPDATE = ""

                If AdoGroups2.GetGroupListItem(5) <> "True" Then
                    If .chkCADNewGroup.Checked Then
                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET CAD_Verified = 'True' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"
                    End If
                Else
                    If Not .chkCADNewGroup.Checked Then
                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET CAD_Verified = 'False' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"
                    End If
                End If

                If RS_UPDATE <> "" Then
                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        AL.AddAuditLog("Update Group [CAD_Verified] was [" & AdoGroups2.GetGroupListItem(5) & "] now set to [" & .chkCADNewGroup.Checked & "]")
                        AL.AddNewGroupUpdateLog("Update Group [CAD_Verified] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update CAD Verified Field")
                    End If
                    changergrp = True

                End If
            End If

            If .txbNewGroupGUID.Text <> "" Then

                RS_UPDATE = ""

                If AdoGroups2.GetGroupListItem(6) <> "True" Then
                    If .chkActivation.Checked Then
                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET Activation = 'True' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"
                    End If

                Else
                    If Not .chkActivation.Checked Then
                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET Activation = 'False' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"
                    End If
                End If

                If RS_UPDATE <> "" Then
                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        AL.AddAuditLog("Update Group [Activation] was [" & AdoGroups2.GetGroupListItem(6) & "] now set to [" & .chkActivation.Checked & "]")
                        AL.AddNewGroupUpdateLog("Update Group [Activation] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Activation Field")

                    End If
                    changergrp = True

                End If
            End If

            If .txbNewGroupGUID.Text <> "" Then

                If AdoGroups2.GetGroupListItem(7) <> .txbInfo.Text Then

                    ' Special information goes through CheckTextDelimiterSQL instead of the inline
                    ' quote doubling used for the other text fields.
                    Dim cleanedstring As String = AdoGroups2.CheckTextDelimiterSQL(.txbInfo.Text)

                    RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET Special_Information = '" & cleanedstring & "' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")"

                    If AdoGroups2.ChangeGroup(RS_UPDATE) Then
                        AL.AddAuditLog("Update Group [Special Info] was [" & AdoGroups2.GetGroupListItem(7) & "] now set to [" & .txbInfo.Text & "]")
                        AL.AddNewGroupUpdateLog("Update Group [Special Info] was successful")
                    Else
                        AL.AddNewGroupUpdateLog("FAILed to Update Group Special Info")
                    End If

                    changergrp = True

                End If
            End If
            'end UPDATE
            AdoGroups2.GetSortedGroup(.txbNewGroupGUID.Text, "GPUID")

            If changergrp = False Then
                AL.AddNewGroupUpdateLog("Update: no fields were changed.")
            Else
                ' Stamped only when some field differed, keyed again by GPSQLID. Its result is not
                ' checked before SendUpdateGroupGPUID runs.
                AdoGroups2.ChangeGroup("UPDATE dbo.CYVATRAGroup SET LastModifiedBy = '" & PPW.GetUserName().Replace("'", "''") & "' WHERE(GPSQLID = " & CInt(.txbGPSQLID.Text) & ")")
                AdoGroups2.SendUpdateGroupGPUID(.txbNewGroupGUID.Text)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Updates each changed user field through ChangeUserDevice, whose third argument names the
    ''' column. Unlike the group update, a field is skipped when its own box is empty, so a field
    ''' cannot be blanked here.
    ''' </summary>
    Sub DoUserUpdate()

        With Form1


            Dim changeruser As Boolean

            If .txbNewUserDevice.Text <> "" Then
                If AdoGroups2.GetMemberListItem(0) <> .txbNewUserDevice.Text Then
                    ' The device row is matched by the cached old number. Every later field is
                    ' keyed by txbNewUserDevice, so this change must run first; if it fails, those
                    ' updates look for the new number instead of the stored one.
                    If AdoGroups2.ChangeUserDevice(AdoGroups2.GetMemberListItem(0), .txbNewUserDevice.Text, "PagerID") Then
                        AL.AddAuditLog("Update [Device] was [" & AdoGroups2.GetMemberListItem(0) & "] now set to [" & .txbNewUserDevice.Text & "]")
                        AL.AddNewUpdateLog("Update User Device was successful")
                    Else
                        AL.AddNewUpdateLog("FAILed to Update User Device")
                    End If

                    changeruser = True

                End If
            End If

            If .txbNewUserName.Text <> "" Then

                If AdoGroups2.GetMemberListItem(1) <> .txbNewUserName.Text Then

                    ' The first argument is the device key and the second is the new value for the
                    ' named column.
                    If AdoGroups2.ChangeUserDevice(.txbNewUserDevice.Text, .txbNewUserName.Text, "Description") Then

                        AL.AddAuditLog("Update [Name] was [" & AdoGroups2.GetMemberListItem(1) & "] now set to [" & .txbNewUserName.Text & "]")
                        AL.AddNewUpdateLog("Update User Name was successful")
                    Else
                        AL.AddNewUpdateLog("FAILed to Update User Name")
                    End If

                    changeruser = True
                End If
            End If

            If .txbNewUserNetwork.Text <> "" Then

                If AdoGroups2.GetMemberListItem(2) <> .txbNewUserNetwork.Text Then
                    If AdoGroups2.ChangeUserDevice(.txbNewUserDevice.Text, .txbNewUserNetwork.Text, "Network") Then
                        AL.AddAuditLog("Update [Network] was [" & AdoGroups2.GetMemberListItem(2) & "] now set to [" & .txbNewUserNetwork.Text & "]")
                        AL.AddNewUpdateLog("Update User Network was successful")
                    Else
                        AL.AddNewUpdateLog("FAILed to Update User Network")
                    End If

                    changeruser = True
                End If
            End If

            If .txbNewUserRegion.Text <> "" Then

                If AdoGroups2.GetMemberListItem(3) <> .txbNewUserRegion.Text Then
                    If AdoGroups2.ChangeUserDevice(.txbNewUserDevice.Text, .txbNewUserRegion.Text, "Region") Then
                        AL.AddAuditLog("Update [Region] was [" & AdoGroups2.GetMemberListItem(3) & "] now set to [" & .txbNewUserRegion.Text & "]")
                        AL.AddNewUpdateLog("Update User Region was successful")
                    Else
                        AL.AddNewUpdateLog("FAILed to Update User Region")

                    End If
                    changeruser = True
                End If
            End If


            'end UPDATE
            AdoGroups2.GetSortedUser(.txbNewUserDevice.Text, "PagerID")

            If changeruser = False Then
                AL.AddNewUpdateLog("Update: no fields were changed.")
            End If


            ' Black is restored on the three edit boxes after every update attempt, whatever the
            ' outcome.
            .txbNewUserNetwork.ForeColor = Color.Black
            .txbNewUserRegion.ForeColor = Color.Black
            .txbNewUserName.ForeColor = Color.Black

        End With

    End Sub

    ''' <summary>
    ''' Inserts a user only after checks in a fixed order: device filled, device not already stored,
    ''' then name, region and network filled. The first failing check logs its reason, and nothing
    ''' is written.
    ''' </summary>
    Sub AddNewUser()

        With Form1

            If .txbNewUserDevice.Text <> "" Then

                ' GetUserDevice returning True means the device is already stored.
                If Not AdoGroups2.GetUserDevice(.txbNewUserDevice.Text) Then

                    If .txbNewUserName.Text <> "" Then

                        If .txbNewUserRegion.Text <> "" Then

                            If .txbNewUserNetwork.Text <> "" Then


                                If AdoGroups2.InsertRecordUser(.txbNewUserDevice.Text,
                                                               .txbNewUserRegion.Text,
                                                               .txbNewUserNetwork.Text,
                                                               .txbNewUserName.Text) Then

                                    AL.AddNewUpdateLog("Inserted into User [" & .txbNewUserDevice.Text & "][" & .txbNewUserRegion.Text & "][" & .txbNewUserNetwork.Text & "][" & .txbNewUserName.Text & "]")
                                    ' btnNewUser is hidden only after a successful insert.
                                    .btnNewUser.Visible = False
                                Else
                                    AL.AddNewUpdateLog("New FAILed. Database Failed to insert")
                                End If
                            Else
                                AL.AddNewUpdateLog("New FAILed. Network is empty")
                            End If
                        Else
                            AL.AddNewUpdateLog("New FAILed. Region is empty")
                        End If

                    Else
                        AL.AddNewUpdateLog("New FAILed. User Name is empty")
                    End If
                Else
                    AL.AddNewUpdateLog("New FAILed. User Device already exits")
                End If

            Else
                AL.AddNewUpdateLog("New FAILed. User Device is empty")
            End If



        End With

    End Sub

    ''' <summary>
    ''' Inserts a group after checking, in order, that the name is filled and unused, the GUID is
    ''' filled and unused, and the region is filled. Group type and special information may be
    ''' empty.
    ''' </summary>
    Sub AddNewGroup()

        With Form1

            If .txbNewgroupName.Text <> "" Then

                If Not AdoGroups2.GetGroupName(.txbNewgroupName.Text) Then

                    If .txbNewGroupGUID.Text <> "" Then

                        If Not AdoGroups2.GetGUIDfromGroup(.txbNewGroupGUID.Text) Then

                            If .txbNewGroupRegion.Text <> "" Then

                                If AdoGroups2.InsertRecordGroup(.txbNewGroupGUID.Text,
                                                               .txbNewgroupName.Text,
                                                               .txbNewGroupRegion.Text,
                                                               .chkEnabledNewgroup.Checked,
                                                               .chkCADNewGroup.Checked,
                                                               .chkActivation.Checked,
                                                               .txbInfo.Text,
                                                               .txbGroupType.Text) Then

                                    AL.AddNewGroupUpdateLog("Inserted into Group [" & .txbNewgroupName.Text & "][" & .txbNewGroupGUID.Text & "][" & .txbNewGroupRegion.Text & "]")
                                    .btnNewGroup.Visible = False
                                    ' The new row's GPSQLID is not read here, so LastModifiedBy is
                                    ' stamped by GPUID, with quotes doubled in both values. The
                                    ' update is then sent as in DoGroupUpdate.
                                    AdoGroups2.ChangeGroup("UPDATE dbo.CYVATRAGroup SET LastModifiedBy = '" & PPW.GetUserName().Replace("'", "''") & "' WHERE(GPUID = '" & .txbNewGroupGUID.Text.Replace("'", "''") & "')")
                                    AdoGroups2.SendUpdateGroupGPUID(.txbNewGroupGUID.Text)
                                Else
                                    AL.AddNewGroupUpdateLog("New FAILed. Database Failed to insert")
                                End If
                            Else
                                AL.AddNewGroupUpdateLog("New FAILed. Region is empty")
                            End If

                        Else
                            AL.AddNewGroupUpdateLog("New FAILed. Group GUID already exists ->" & .txbNewGroupGUID.Text)
                        End If
                    Else
                        AL.AddNewGroupUpdateLog("New FAILed. GUID is empty")
                    End If
                Else
                    AL.AddNewGroupUpdateLog("New FAILed. Group Name already exits -> " & .txbNewgroupName.Text)
                End If

            Else
                AL.AddNewGroupUpdateLog("New FAILed. Group Name is empty")
            End If



        End With

    End Sub

    ''' <summary>
    ''' Items.Contains needs the typed text to match an item exactly. Anything else is replaced, in
    ''' both the text box and the combo, by the cached user region at index 3.
    ''' </summary>
    Sub CheckRegionTextMember()

        With Form1
            If Not .cmbNewUserRegion.Items.Contains(.cmbNewUserRegion.Text) Then
                .txbNewUserRegion.Text = AdoGroups2.GetMemberListItem(3)
                .cmbNewUserRegion.Text = AdoGroups2.GetMemberListItem(3)

            End If
        End With

    End Sub

    ''' <summary>
    ''' Same rule for groups, restoring the cached group region at index 2.
    ''' </summary>
    Sub CheckRegionTextGroup()

        With Form1
            If Not .cmbNewGroup.Items.Contains(.cmbNewGroup.Text) Then
                .txbNewGroupRegion.Text = AdoGroups2.GetGroupListItem(2)
                .cmbNewGroup.Text = AdoGroups2.GetGroupListItem(2)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Slots 0 to 14 start idle at 600, already past the 500 threshold; a slot searches only after
    ''' ResetKeyActivity arms it and zeroes its counter.
    ''' </summary>
    Sub InitKeyFunctions()
        Dim cnt As Integer

        For cnt = 0 To 14
            keytimer(cnt) = 600
            keytimerstate(cnt) = 0
        Next

    End Sub

    ''' <summary>
    ''' Takes a slot number from 0 to 15; anything outside that range raises
    ''' IndexOutOfRangeException. Each call restarts that slot's wait from 0. An empty inputstg
    ''' disarms the slot, so clearing a box starts no search, and the next pass with nothing armed
    ''' turns tmrProcess off.
    ''' </summary>
    Sub ResetKeyActivity(ByVal inputstg As String, keynumber As Integer)
        With Form1
            If inputstg <> "" Then
                keytimerstate(keynumber) = 1
            Else
                keytimerstate(keynumber) = 0
            End If
            keytimer(keynumber) = 0

            .tmrProcess.Enabled = True

        End With

    End Sub

    ''' <summary>
    ''' Trace after ResetKeyActivity: calls one to six raise the counter from 0 to 600, and the
    ''' seventh call runs the search. A keystroke before then restarts the count. The timer stops
    ''' only on a call that finds no slot armed, which is the call after the last search.
    ''' </summary>
    Sub UpdateKeyFunctions()
        With Form1
            Dim cnt As Integer

            ' Cleared by any armed slot, including one whose search runs in this same call.
            Dim STOPTIMER As Boolean = True

            For cnt = 0 To 14
                If keytimerstate(cnt) = 1 Then
                    STOPTIMER = False
                    If keytimer(cnt) > 500 Then

                        'do updates
                        ' Disarmed before the search, so each pause in typing runs it only once.
                        keytimerstate(cnt) = 0

                        ' Slots 0 to 11 each map to one search. Slots 12 to 14 are counted and
                        ' disarmed but run nothing.
                        Select Case cnt

                            Case 0
                                AdoGroups2.GetSortedUserNameNOTinMembers(.txbUserSelect.Text)

                            Case 1
                                'txbUserDevice
                                AdoGroups2.GetSortedUserDevice(.txbUserDevice.Text)

                            Case 2
                                AdoGroups2.GetSortedUser(.txbMemberDescript.Text, "Description")

                            Case 3
                                AdoGroups2.GetSortedMaintDevice(.txbOldNumber.Text)

                            Case 4
                                AdoGroups2.GetSortedUser(.txbMemberDevice.Text, "PagerID")

                            Case 5
                                AdoGroups2.GetSortedOldUser(.txbOldUserDevice.Text, "PagerID")

                                ' The user buttons follow the device box: an empty box shows only
                                ' New, and a filled one shows Update and Delete.
                                If .txbOldUserDevice.Text = "" Then
                                    .btnNewUserUpdate.Visible = False
                                    .btnNewUser.Visible = True
                                    .cmdDelete.Visible = False
                                Else
                                    .btnNewUserUpdate.Visible = True
                                    .btnNewUser.Visible = False
                                    .cmdDelete.Visible = True
                                End If
                                ' Cases 5 and 6, and likewise 7 and 8, clear the other search box,
                                ' so only one search criterion is shown at a time.
                                .txbOldUserName.Text = ""
                            Case 6
                                AdoGroups2.GetSortedOldUser(.txbOldUserName.Text, "Description")
                                .txbOldUserDevice.Text = ""
                            Case 7
                                AdoGroups2.GetSortedGroup(.txbSearchGroupGUID.Text, "GPUID")
                                .txbSearchGroupName.Text = ""

                            Case 8
                                AdoGroups2.GetSortedGroup(.txbSearchGroupName.Text, "GroupName")
                                .txbSearchGroupGUID.Text = ""

                            Case 9
                                AdoGroups2.GetSortedGroupfromGUID(.txbGUID.Text)
                                ' Delete and Add are hidden after each group search in slots 9 and
                                ' 10.
                                .btDELETE.Visible = False
                                .btnAdd.Visible = False

                            Case 10
                                AdoGroups2.GetSortedGroupName(.txbGroupName.Text)
                                .btDELETE.Visible = False
                                .btnAdd.Visible = False

                            Case 11
                                AdoGroups2.GetUserAccountName(.txbLogName.Text)

                            Case Else

                        End Select

                    Else
                        keytimer(cnt) = keytimer(cnt) + 100
                    End If
                End If
            Next
            If STOPTIMER Then
                .tmrProcess.Enabled = False
            End If

        End With
    End Sub

End Class
