''' <summary>
''' Connects the main form's group, member and user screens to SQL tables for groups, memberships,
''' users, clients and accounts through one shared ADO connection. Most methods open MasterCon
''' through ConnectDB when its State is 0, act only when it is 1, escape quoted text with
''' CheckTextDelimiterSQL and show exceptions in a message box. Searches fill a Form1 list together
''' with parallel string lists, so a later Load...Display call can map a selected index back to a
''' PagerID or GPUID. The shared GPSQLID names the group on screen and is -1 when cleared. LockedBy,
''' written by LOCKGROUP, decides whether a search may open a group.
''' </summary>
Public Class ADOGroups

    ''' <summary>
    ''' Shared by every instance, so one connection serves the whole program. In ADO, State 0 means
    ''' closed and 1 means open, which is what every method here tests before and after calling
    ''' ConnectDB.
    ''' </summary>
    Public Shared MasterCon As New ADODB.Connection
    ''' <summary>
    ''' Its GetUserName value is what LOCKGROUP writes into LockedBy and what ClearLocks, IS_LOCKED
    ''' and the search methods compare LockedBy against.
    ''' </summary>
    Public Shared PWD As New Psswrd

    ''' <summary>
    ''' ProviderStg, DataSourceStg, InitialCatalogStg and SecurityStg are copied into MasterCon by
    ''' ConnectDB only while the connection is closed. They must be set before the first database
    ''' call, and changing them later has no effect until the connection is closed and reopened.
    ''' </summary>
    Public Shared ProviderStg As String
    Public Shared DataSourceStg As String
    Public Shared InitialCatalogStg As String
    Public Shared SecurityStg As String
    ''' <summary>
    ''' Rebuilt from scratch by PrintLogString and by PrintAllGroups. In PrintAllGroups it holds
    ''' only one group's lines at a time before each write.
    ''' </summary>
    Public Shared PrintLogStg As String
    Public Shared Debug As String

    ''' <summary>
    ''' ML and MD are filled side by side by GetMembersAddToTable, one entry per member row, so
    ''' index i in ML, MD and lbGDevice describes the same member. PrintLogString, DeleteMemberGroup
    ''' and PrintAllGroups all rely on that alignment.
    ''' </summary>
    Public Shared ML As New List(Of String) 'MemberList
    Public Shared MD As New List(Of String) 'MemberDevice
    ''' <summary>
    ''' UM and UD are filled in step with the rows that UpdateUserDisplay appends to lbUserName.
    ''' LoadUserTableDisplay reads both at the selected index, so the three must stay aligned.
    ''' </summary>
    Public Shared UM As New List(Of String) 'UserName

    Public Shared UD As New List(Of String) 'UserDevice

    ''''Maintenance Tab users
    Public Shared MSM As New List(Of String) 'MaintenanceSearchMemberDescription
    ''' <summary>
    ''' MSM and MSD are refilled by DoMembersDisplay in the same order as the lstUserMember rows.
    ''' LoadUserMemberTabDisplay reads MSD at the selected index.
    ''' </summary>
    Public Shared MSD As New List(Of String) 'MaintenanceSearchMemberDevice

    ''''Maintenance Tab new user
    Public Shared MNSM As New List(Of String) 'MaintenanceNewSearchMemberDescripton
    ''' <summary>
    ''' Refilled by DoMaintenaceMemberDisplay in the order of lbNewMemberDescript and cleared by
    ''' ClearMaintenanceMemberDisplay. LoadMaintenaceTabMemberDisplay reads it by index.
    ''' </summary>
    Public Shared MNSD As New List(Of String) 'MaintenanceNewSearchMemberDevice

    ''''Maintenance Tab groups
    Public Shared MGSM As New List(Of String) 'MaintenanceGroupSearchMemberDescripton
    ''' <summary>
    ''' Holds GPUID values in the order of lbSearchGroupName. DoMaintenaceGroupDisplay fills it,
    ''' ClearGroupDisplay clears it, and LoadMaintenaceTabGroupDisplay reads it by index.
    ''' </summary>
    Public Shared MGSD As New List(Of String) 'MaintenanceGroupSearchMemberGUID

    ''' <summary>
    ''' Receives the row count of the last Execute call. Each write method tests it right after its
    ''' own Execute, because the next statement on this instance overwrites it.
    ''' </summary>
    Private RecordsAffected As Integer
    ''' <summary>
    ''' Set by ConnectDB to the connection string followed by two line breaks, once before Open and
    ''' once after.
    ''' </summary>
    Private ConnectStg As String

    ''' <summary>
    ''' When exactly one group is opened on the maintenance tab, DoMaintenaceGroupDisplay stores
    ''' nine values in a fixed order: 0 GPUID, 1 GroupName, 2 Region, 3 GPUID_Alias, 4 IsEnabled, 5
    ''' CAD_Verified, 6 Activation, 7 Special_Information, 8 GroupType. GetGroupListItem reads them
    ''' back by these indexes.
    ''' </summary>
    Public Shared GroupList As New List(Of String)
    ''' <summary>
    ''' Filled by DoMaintenaceMemberDisplay for a single found user in the order 0 PagerID, 1
    ''' Description, 2 Network, 3 Region. GetMemberListItem reads them back by these indexes.
    ''' </summary>
    Public Shared MemberList As New List(Of String)

    ''' <summary>
    ''' GroupTypeList and RegionTypeList are copied into the group-type and region combo boxes by
    ''' GetALLRegionsGroup. Nothing in this class adds to them.
    ''' </summary>
    Public Shared GroupTypeList As New List(Of String)
    Public Shared RegionTypeList As New List(Of String)

    ''' <summary>
    ''' When True, member and user lists are ordered and laid out by Description first. When False,
    ''' they are ordered and laid out by PagerID first. It changes through SetMemberFilterDevice.
    ''' </summary>
    Private Shared SortMembersByName As Boolean
    ''' <summary>
    ''' Opened by GetSortedUserDevice, GetALLUserNameNOTMember and GetSortedUserNameNOTinMembers.
    ''' UpdateUserDisplay reads it while it is still open, and each of those methods closes it
    ''' afterwards.
    ''' </summary>
    Private Shared rs2Data As ADODB.Recordset

    ''' <summary>
    ''' Id of the group on screen. DoGroupMembershipDisplay sets it from the row and
    ''' ClearGroupMembership sets it to -1. Member loading, adding, deleting and the membership
    ''' update packets all use it. The user searches stop with a message while it is below 1.
    ''' </summary>
    Public Shared GPSQLID As Long
    ''' <summary>
    ''' Id of the group this session last locked through LOCKGROUP. UNLOCKGROUP skips its update
    ''' while this is -1 and resets it to -1 only after a successful unlock.
    ''' </summary>
    Public Shared LOCKEDGPSQLID As Integer
    Private ReadOnly Mainform As Form

    Public AL As Logging
    Public TCPMTEL As MTELTCP
    Public SWF As FileSysM


    ''' <summary>
    ''' Each instance creates its own AL, TCPMTEL and SWF objects. The connection, the lists and the
    ''' group ids above are shared by all instances.
    ''' </summary>
    Sub New()

        AL = New Logging
        TCPMTEL = New MTELTCP
        SWF = New FileSysM

    End Sub

    ''' <summary>
    ''' Switches the sort mode and redraws the current group's member list. It then repeats
    ''' whichever user search is active, with device text taking precedence over name text.
    ''' GetMembersAddToTable runs without calling ConnectDB, so the member list is not redrawn while
    ''' the connection is closed. The method does nothing while Form1 is hidden.
    ''' </summary>
    Public Sub SetMemberFilterDevice(source As Boolean)

        If (Form1.Visible) Then

            SortMembersByName = source
            GetMembersAddToTable(GPSQLID)

            If (Form1.txbUserDevice.Text <> "") Then
                GetSortedUserDevice(Form1.txbUserDevice.Text)
            Else
                If (Form1.txbUserSelect.Text <> "") Then
                    GetSortedUserNameNOTinMembers(Form1.txbUserSelect.Text)
                End If
            End If

        End If

    End Sub


    Function GetGPSQLID() As Long

        GetGPSQLID = GPSQLID

    End Function

    ''' <summary>
    ''' Builds the result one character at a time. Each single quote becomes two, so the text can
    ''' sit inside a quoted SQL literal, and character code 22 is dropped. Every other character is
    ''' copied unchanged. Example: O'Brien gives O''Brien, and an empty string gives an empty
    ''' string. Most quoted values in this class pass through here before being placed between
    ''' quotes.
    ''' </summary>
    Public Function CheckTextDelimiterSQL(ByVal Source As String) As String

        If IsDBNull(Source) Then

            CheckTextDelimiterSQL = ""

        Else

            Dim sString As String
            CheckTextDelimiterSQL = ""

            For iR = 1 To Len(Source)
                sString = Mid(Source, iR, 1)
                If sString = "'" Then
                    CheckTextDelimiterSQL = CheckTextDelimiterSQL + "''"
                Else
                    ' Character code 22 is skipped entirely rather than replaced by anything.
                    If sString = Chr(22) Then
                        CheckTextDelimiterSQL = CheckTextDelimiterSQL + ""
                    Else
                        CheckTextDelimiterSQL = CheckTextDelimiterSQL + sString
                    End If
                End If
            Next iR

        End If

    End Function


    ''' <summary>
    ''' Releases every group whose LockedBy equals the current PWD.GetUserName value, not just the
    ''' group in LOCKEDGPSQLID. It leaves LOCKEDGPSQLID and lbLOCK unchanged, and any error is
    ''' ignored without a message.
    ''' </summary>
    Public Sub ClearLocks()

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    Dim RS_UPDATE As String = "UPDATE dbo.CYVATRAGroup SET LockedBy = NULL, DT_LockedTime = NULL WHERE(LockedBy = " & "'" & CheckTextDelimiterSQL(PWD.GetUserName) & "')"
                    MasterCon.Execute(RS_UPDATE, RecordsAffected)

                Catch ex As Exception

                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Removes the device from all groups first and then deletes its user row by PagerID. The
    ''' membership delete runs even when no user row exists. Audit and update-log entries for the
    ''' user row are written only when a row was deleted.
    ''' </summary>
    Public Sub DeleteUser(instr As String)

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                DeleteALLMemberGMDevice(instr)
                AL.AddNewUpdateLog("Deleted from all groups " & instr)

                Try

                    Dim RS_QUERY As String = "Query Not Set"

                    RS_QUERY = "DELETE FROM dbo.CYVATRAUser WHERE(PagerID = " & "'" & CheckTextDelimiterSQL(instr) & "')"
                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If RecordsAffected > 0 Then
                        AL.AddAuditLog("Deleted from User table" & "[" & instr & "]")
                        AL.AddNewUpdateLog("Deleted from User table " & instr)

                    End If

                Catch ex As Exception
                    MsgBox("there was a problem deleting from the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns True only when the group row has a non-empty LockedBy that differs from
    ''' PWD.GetUserName, and in that case also shows lbLOCK. A NULL LockedBy fails the NOT LockedBy
    ''' = '' test in SQL. Because of that, an unlocked group returns False, as do a group locked by
    ''' the current user, a missing GPUID, an error and a closed connection.
    ''' </summary>
    Public Function IS_LOCKED(ByVal grpno As String) As Boolean

        With Form1

            Dim grpdevicers As New ADODB.Recordset
            Dim RS_QUERY As String

            IS_LOCKED = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    RS_QUERY = "SELECT LockedBy,GPUID FROM dbo.CYVATRAGroup WHERE (NOT LockedBy = '') AND (GPUID = '" & CheckTextDelimiterSQL(grpno) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not grpdevicers.EOF = True Then
                        If grpdevicers.Fields("LockedBy").Value <> PWD.GetUserName() Then
                            IS_LOCKED = True
                            .lbLOCK.Visible = True
                        End If
                    End If
                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function


    ''' <summary>
    ''' Clears LockedBy and DT_LockedTime on the group recorded in LOCKEDGPSQLID. LOCKEDGPSQLID
    ''' returns to -1 and lbLOCK is hidden only when a row changed, so a failed update leaves the id
    ''' in place for a later call.
    ''' </summary>
    Public Sub UNLOCKGROUP()

        With Form1

            Dim RS_UPDATE As String

            If LOCKEDGPSQLID <> -1 Then

                If MasterCon.State = 0 Then ConnectDB()

                If MasterCon.State = 1 Then

                    Try

                        RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET LockedBy = NULL, DT_LockedTime = NULL WHERE(GPSQLID = " & LOCKEDGPSQLID & ")"
                        MasterCon.Execute(RS_UPDATE, RecordsAffected)

                        If Not RecordsAffected = 0 Then
                            AL.AddAuditLog("UNLOCKED User table for group " & "[" & LOCKEDGPSQLID & "]")
                            .lbLOCK.Visible = False
                            LOCKEDGPSQLID = -1
                        End If

                    Catch ex As Exception
                        MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                    End Try

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Stamps the group with the current user name and the server's GetDate() time. LOCKEDGPSQLID
    ''' and lbLOCK change only when a row matched grpno, so a nonexistent id keeps the previous lock
    ''' id. The update does not look at LockedBy, and the callers in this class check LockedBy
    ''' before calling it.
    ''' </summary>
    Public Sub LOCKGROUP(ByVal grpno As Integer)

        With Form1

            Dim RS_UPDATE As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    RS_UPDATE = "UPDATE dbo.CYVATRAGroup SET LockedBy = " & "'" & CheckTextDelimiterSQL(PWD.GetUserName()) & "', DT_LockedTime = GetDate() WHERE(GPSQLID = " & grpno & ")"
                    MasterCon.Execute(RS_UPDATE, RecordsAffected)
                    If Not RecordsAffected = 0 Then
                        LOCKEDGPSQLID = grpno
                        AL.AddAuditLog("LOCKED User table for group " & "[" & grpno & "]")
                        .lbLOCK.Visible = True
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub


    ''' <summary>
    ''' Sets one integer column of the client row for a device. fieldstg is placed in the statement
    ''' as the column name, and newfield is written unquoted as a number. Example: ("1234", 0,
    ''' "SomeColumn") sets SomeColumn to 0 where Device is 1234. It returns True with an audit entry
    ''' only when a row changed.
    ''' </summary>
    Public Function ChangeClient(userdevice As String, newfield As Integer, fieldstg As String) As Boolean

        With Form1

            Dim RS_QUERY As String

            ChangeClient = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    RS_QUERY = "UPDATE dbo.CYVATRAClient SET " & fieldstg & " = " & newfield & " WHERE(Device = '" & CheckTextDelimiterSQL(userdevice) & "')"
                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If Not RecordsAffected = 0 Then
                        AL.AddAuditLog("Updated User table for [" & userdevice & "] Field [" & fieldstg & "] to Value [" & newfield & "]")
                        ChangeClient = True
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function


    ''' <summary>
    ''' Returns an open static recordset of accounts whose AccountName contains inputstg, so "ann"
    ''' matches Joanna. The caller receives the open recordset and must close it. It returns Nothing
    ''' on error or when the connection cannot be opened.
    ''' </summary>
    Public Function GetUserAccount(ByVal inputstg As String) As ADODB.Recordset

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            GetUserAccount = Nothing

            If MasterCon.State = 1 Then

                Dim RS_QUERY As String = "Query not set"

                Try

                    Dim RSAdata As ADODB.Recordset = New ADODB.Recordset

                    RS_QUERY = "SELECT * FROM dbo.CYVATRAAccounts WHERE (AccountName LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%')"
                    RSAdata.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    GetUserAccount = RSAdata

                Catch ex As Exception
                    MsgBox("GetSortedGroup: there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Runs the same contains search and refills cmbLogName with each non-null AccountName. When
    ''' exactly one account matches, its name goes into both cmbLogName and txbLogName. With several
    ''' matches, the combo text stays empty. FoundUser is a local Processkey that is given
    ''' SetFoundUser(True) for each match and dropped when the method ends.
    ''' </summary>
    Public Sub GetUserAccountName(ByVal inputstg As String)

        With Form1

            Dim RSAdata As ADODB.Recordset
            Dim FoundUser As New Processkey
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    RSAdata = New ADODB.Recordset
                    RS_QUERY = "SELECT * FROM dbo.CYVATRAAccounts WHERE (AccountName LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%')"
                    RSAdata.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    .cmbLogName.Items.Clear()
                    .cmbLogName.Text = ""

                    While RSAdata.EOF = False

                        If Not IsDBNull(RSAdata.Fields("AccountName").Value) Then
                            .cmbLogName.Items.Add(RSAdata.Fields("AccountName").Value)
                            FoundUser.SetFoundUser(True)
                        End If

                        ' RecordCount is filled here because the recordset was opened with a
                        ' static cursor. The one-match test is repeated for each row, but only a
                        ' one-row result passes it.
                        If RSAdata.RecordCount = 1 Then
                            .cmbLogName.Text = RSAdata.Fields("AccountName").Value
                            .txbLogName.Text = RSAdata.Fields("AccountName").Value
                        End If

                        RSAdata.MoveNext()

                    End While

                    RSAdata.Close()

                Catch ex As Exception
                    MsgBox("GetUserAccountName: there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns the GroupList entry at inputno. When inputno is outside 0 to Count-1, including any
    ''' index into an empty list, it returns the text -1. The GroupList field lists which index
    ''' holds which column.
    ''' </summary>
    Public Function GetGroupListItem(ByVal inputno As Integer) As String

        If inputno >= 0 And inputno < GroupList.Count Then
            GetGroupListItem = GroupList.Item(inputno)
        Else
            GetGroupListItem = -1
        End If

    End Function

    ''' <summary>
    ''' Returns the MemberList entry at inputno, or the text -1 when inputno is out of range or the
    ''' list is empty. Indexes 0 to 3 follow the order described on MemberList.
    ''' </summary>
    Public Function GetMemberListItem(ByVal inputno As Integer) As String

        If inputno >= 0 And inputno < MemberList.Count Then
            GetMemberListItem = MemberList.Item(inputno)
        Else
            GetMemberListItem = -1
        End If

    End Function
    ''' <summary>
    ''' Returns True when an account with exactly this AccountName exists. It returns False when
    ''' there is no such account, on error, or when there is no connection.
    ''' </summary>
    Public Function GetNameAccounts(ByVal inputstg As String) As Boolean

        If MasterCon.State = 0 Then ConnectDB()

        GetNameAccounts = False

        If MasterCon.State = 1 Then

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String = "Query Not Set"

            Try

                rSDevicers = New ADODB.Recordset
                RS_QUERY = "Select AccountName FROM dbo.CYVATRAAccounts WHERE( AccountName = " & "'" & CheckTextDelimiterSQL(inputstg) & "')"
                rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If rSDevicers.RecordCount > 0 Then GetNameAccounts = True

                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Function
    ''' <summary>
    ''' Returns the CurrentPassword stored for the exact account name. It returns an empty string
    ''' when the account is missing, the value is NULL, a query fails or the connection is closed,
    ''' and callers cannot tell these cases apart.
    ''' </summary>
    Public Function GetPasswordAccounts(ByVal inputstg As String) As String

        If MasterCon.State = 0 Then ConnectDB()

        GetPasswordAccounts = ""

        If MasterCon.State = 1 Then

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String = "Query Not Set"

            Try

                rSDevicers = New ADODB.Recordset
                RS_QUERY = "Select CurrentPassword FROM dbo.CYVATRAAccounts WHERE( AccountName = " & "'" & CheckTextDelimiterSQL(inputstg) & "')"
                rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If rSDevicers.RecordCount > 0 Then
                    If IsDBNull(rSDevicers.Fields("CurrentPassword").Value) Then
                        GetPasswordAccounts = ""
                    Else
                        GetPasswordAccounts = rSDevicers.Fields("CurrentPassword").Value
                    End If
                End If
                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Function

    ''' <summary>
    ''' Writes the new CurrentPassword, stamps DT_PasswordSet with the server time and sets
    ''' ForcePasswordChange to 'False', all in one statement for the exact account name. It returns
    ''' True, with an audit entry, only when at least one row was updated.
    ''' </summary>
    Public Function StorePasswordAccounts(ByVal inputstg As String, ByVal acctnamestg As String) As Boolean

        With Form1

            StorePasswordAccounts = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    Dim RS_UPDATE As String = "UPDATE dbo.CYVATRAAccounts SET CurrentPassword = " & "'" & CheckTextDelimiterSQL(inputstg) & "' , DT_PasswordSet = GETDATE() , ForcePasswordChange = 'False'  WHERE(AccountName = '" & CheckTextDelimiterSQL(acctnamestg) & "')"
                    MasterCon.Execute(RS_UPDATE, RecordsAffected)

                    If RecordsAffected > 0 Then
                        AL.AddAuditLog("Updated Accounts table for User [" & acctnamestg & "]")
                        StorePasswordAccounts = True
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try
            End If

        End With

    End Function


    ''' <summary>
    ''' Maps the selected row of lbSearchGroupName to its GPUID through MGSD and runs the group
    ''' search again on that GPUID. A negative index, which a list box gives when nothing is
    ''' selected, does nothing. The search uses LIKE, so a GPUID contained in other GPUIDs can still
    ''' return several rows.
    ''' </summary>
    Public Sub LoadMaintenaceTabGroupDisplay(ByVal inputpos As Integer)

        With Form1

            If inputpos < 0 Then
                Exit Sub
            End If
            GetSortedGroup(MGSD.Item(inputpos), "GPUID")

        End With

    End Sub

    ''' <summary>
    ''' Maps the selected lbNewMemberDescript row to its PagerID through MNSD and runs the
    ''' maintenance user search again on that PagerID. A negative index does nothing.
    ''' </summary>
    Public Sub LoadMaintenaceTabMemberDisplay(ByVal inputpos As Integer)

        With Form1

            If inputpos < 0 Then
                Exit Sub
            End If

            GetSortedOldUser(MNSD.Item(inputpos), "PagerID")

        End With

    End Sub

    ''' <summary>
    ''' Maps the selected lstUserMember row to its PagerID through MSD and runs GetSortedUser on
    ''' that PagerID. GetSortedUser clears and refills lstUserMember and MSD.
    ''' </summary>
    Public Sub LoadUserMemberTabDisplay(ByVal inputpos As Integer)

        With Form1

            If inputpos < 0 Then Exit Sub
            GetSortedUser(MSD.Item(inputpos), "PagerID")

        End With

    End Sub

    ''' <summary>
    ''' Copies the selected user's PagerID from UD and name from UM into the device and name boxes.
    ''' UD and UM must still match the rows of lbUserName for the index to pick the right user.
    ''' </summary>
    Public Sub LoadUserTableDisplay(ByVal inputpos As Integer)

        With Form1

            If inputpos < 0 Then Exit Sub
            .txbUserDevice.Text = UD.Item(inputpos)
            .txbUserSelect.Text = UM.Item(inputpos)

        End With

    End Sub

    ''' <summary>
    ''' Removes the member at inputpos from the current group. ML and MD are read before the delete
    ''' because RefreshMembersOnlyGroupfromGUID rebuilds them, which would shift or drop that index.
    ''' The removed member is also added to lbUserName and becomes the only entry of UD and UM.
    ''' </summary>
    Public Sub DeleteMemberGroup(ByVal inputpos As Integer)

        With Form1

            Dim InputListMember As String

            ' Out-of-range positions, including -1 for no selection, return without any change.
            If inputpos < 0 Or ML.Count <= inputpos Then
                Exit Sub
            End If

            UD.Clear()
            UM.Clear()
            InputListMember = ML.Item(inputpos) & vbTab & MD.Item(inputpos)
            .lbUserName.Items.Add(InputListMember)
            UD.Add(MD.Item(inputpos))
            UM.Add(ML.Item(inputpos))
            DeleteMemberUserDevice(MD.Item(inputpos), ML.Item(inputpos), GPSQLID)
            RefreshMembersOnlyGroupfromGUID()

        End With

    End Sub

    ''' <summary>
    ''' Builds a text report of the group on screen: its name, its GUID, then one Member line per
    ''' lbGDevice entry, taken from ML and MD at the same index. The report is handed to
    ''' AL.AddPrintLog and SWF.WriteToFile. An apostrophe is written before each PagerID.
    ''' </summary>
    Public Sub PrintLogString()

        With Form1
            PrintLogStg = vbCrLf & "Group: " & vbTab & .txbGroupName.Text & vbCrLf
            PrintLogStg = PrintLogStg & "Group GUID: " & vbTab & .txbGUID.Text & vbCrLf

            ' Single selection is forced so that stepping SelectedIndex highlights one row at a
            ' time. ClearSelected at the end leaves no row selected.
            Form1.lbGDevice.SelectionMode = SelectionMode.One

            For searchr As Integer = 0 To Form1.lbGDevice.Items.Count - 1
                Form1.lbGDevice.SelectedIndex = searchr
                PrintLogStg = PrintLogStg & vbTab & vbTab & "Member: " & vbTab & ML.Item(searchr) & vbTab & "'" & MD.Item(searchr) & vbCrLf
            Next

            AL.AddPrintLog(PrintLogStg)
            SWF.WriteToFile(PrintLogStg)

            Form1.lbGDevice.ClearSelected()

        End With
    End Sub


    ''' <summary>
    ''' Reports whether a group with exactly this GPUID exists. It returns False when none exists,
    ''' on error, or with no connection.
    ''' </summary>
    Public Function GetGUIDfromGroup(ByVal inputstg As String) As Boolean

        If MasterCon.State = 0 Then ConnectDB()

        GetGUIDfromGroup = False

        If MasterCon.State = 1 Then

            Dim RS_QUERY As String = "Query Not Set"

            Try

                Dim rSDevicers As ADODB.Recordset = New ADODB.Recordset
                RS_QUERY = "Select GPUID FROM dbo.CYVATRAGroup WHERE( GPUID = " & "'" & CheckTextDelimiterSQL(inputstg) & "')"
                rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If rSDevicers.RecordCount > 0 Then GetGUIDfromGroup = True

                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Returns True when the device already has a membership row for group gpnumber. It returns
    ''' False when there is none, on error, or with no connection.
    ''' </summary>
    Public Function CheckPagerIDinGroupMember(ByVal inputstg As String, ByVal gpnumber As Integer) As Boolean

        If MasterCon.State = 0 Then ConnectDB()

        CheckPagerIDinGroupMember = False

        If MasterCon.State = 1 Then

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String = "Query Not Set"

            Try
                rSDevicers = New ADODB.Recordset
                RS_QUERY = "Select PagerID, GPSQLID FROM dbo.CYVATRAGroupMembers WHERE( PagerID = " & "'" & CheckTextDelimiterSQL(inputstg) & "') AND (GPSQLID = " & gpnumber & ")"
                rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                If rSDevicers.RecordCount > 0 Then CheckPagerIDinGroupMember = True
                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Function


    ''' <summary>
    ''' Returns True when a group with exactly this GroupName exists, and False otherwise, including
    ''' on error.
    ''' </summary>
    Public Function GetGroupName(ByVal inputstg As String) As Boolean

        If MasterCon.State = 0 Then ConnectDB()

        GetGroupName = False

        If MasterCon.State = 1 Then

            Dim RS_QUERY As String = "Query Not Set"

            Try

                Dim rSDevicers As ADODB.Recordset = New ADODB.Recordset
                RS_QUERY = "Select GroupName FROM dbo.CYVATRAGroup WHERE( GroupName = " & "'" & CheckTextDelimiterSQL(inputstg) & "')"
                rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If rSDevicers.RecordCount > 0 Then GetGroupName = True

                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Function

    ''' <summary>
    ''' Refills cmbNetworkNewUser with the distinct Network values in ascending order. The combo is
    ''' disabled when at least one value was found and is left in its previous state when none was.
    ''' </summary>
    Public Sub GetNetworks()

        If MasterCon.State = 0 Then ConnectDB()

        If MasterCon.State = 1 Then

            Dim rSDevicers As ADODB.Recordset
            Dim RS_Query As String = "Query Not Set"

            Try

                rSDevicers = New ADODB.Recordset
                Form1.cmbNetworkNewUser.Items.Clear()
                RS_Query = "Select DISTINCT Network FROM dbo.CYVATRANetwork ORDER BY Network ASC"

                rSDevicers.Open(RS_Query, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                If rSDevicers.EOF = False Then
                    While rSDevicers.EOF = False
                        Form1.cmbNetworkNewUser.Items.Add(rSDevicers.Fields("Network").Value)
                        rSDevicers.MoveNext()
                    End While
                    Form1.cmbNetworkNewUser.Enabled = False
                End If
                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Copies RegionTypeList into both region combos and GroupTypeList into cmbGroupType. Each
    ''' combo is cleared first, so repeated calls do not duplicate items. This method does not use
    ''' the database.
    ''' </summary>
    Public Sub GetALLRegionsGroup()

        Form1.cmbNewGroup.Items.Clear()
        For searchr As Integer = 0 To RegionTypeList.Count - 1
            Form1.cmbNewGroup.Items.Add(RegionTypeList.Item(searchr))
        Next

        Form1.cmbNewUserRegion.Items.Clear()
        For searchr As Integer = 0 To RegionTypeList.Count - 1
            Form1.cmbNewUserRegion.Items.Add(RegionTypeList.Item(searchr))
        Next

        Form1.cmbGroupType.Items.Clear()
        For searchr As Integer = 0 To GroupTypeList.Count - 1
            Form1.cmbGroupType.Items.Add(GroupTypeList.Item(searchr))
        Next

    End Sub

    ''' <summary>
    ''' Returns the GPSQLID of the first group whose GPUID_Alias equals inputstg. When none match,
    ''' it returns -1 and shows a message, and it also returns -1 on error or with no connection.
    ''' </summary>
    Public Function GetGPSQLIDfromPagerAlias(ByVal inputstg As String) As Integer

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            GetGPSQLIDfromPagerAlias = -1

            If MasterCon.State = 1 Then

                Dim grpdevicers As ADODB.Recordset
                Dim RS_Query As String = "Query Not Set"

                Try

                    grpdevicers = New ADODB.Recordset
                    RS_Query = "Select GPSQLID, GPUID_Alias FROM dbo.CYVATRAGroup WHERE (GPUID_Alias = '" & CheckTextDelimiterSQL(inputstg) & "')"

                    grpdevicers.Open(RS_Query, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    If grpdevicers.EOF = False Then
                        GetGPSQLIDfromPagerAlias = grpdevicers.Fields("GPSQLID").Value
                    Else
                        MsgBox("There are no records in dataset for GroupName -> [" & inputstg & "]")
                    End If
                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Returns the GPSQLID of the first group with exactly this GroupName. It returns -1, with a
    ''' message, when there is no such group, and also returns -1 on error or with no connection.
    ''' </summary>
    Public Function GetGPSQLIDfromName(ByVal inputstg As String) As Integer

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            GetGPSQLIDfromName = -1

            If MasterCon.State = 1 Then

                Dim grpdevicers As ADODB.Recordset
                Dim RS_Query As String = "Query Not Set"

                Try

                    grpdevicers = New ADODB.Recordset
                    RS_Query = "Select GPSQLID FROM dbo.CYVATRAGroup WHERE (GroupName = '" & CheckTextDelimiterSQL(inputstg) & "')"

                    grpdevicers.Open(RS_Query, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    If grpdevicers.EOF = False Then
                        GetGPSQLIDfromName = grpdevicers.Fields("GPSQLID").Value
                    Else
                        MsgBox("There are no records in dataset for GroupName -> [" & inputstg & "]")
                    End If

                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function
    ''' <summary>
    ''' Looks up the GroupName for a group id that is passed as text and compared as a quoted value.
    ''' It returns an empty string and shows a message when no group has that id. GetGroupfromDevice
    ''' and GetGroupfromDeviceMaint call it once per membership row.
    ''' </summary>
    Public Function GetGroupNamefromGPSQLID(ByVal inputstg As String) As String

        With Form1

            Dim grpdevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            GetGroupNamefromGPSQLID = ""

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"


                Try

                    grpdevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT GroupName FROM dbo.CYVATRAGroup WHERE (GPSQLID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    If grpdevicers.EOF = False Then
                        GetGroupNamefromGPSQLID = grpdevicers.Fields("GroupName").Value
                    Else
                        MsgBox("There are no records in dataset for GPSQLID -> [" & inputstg & "]")
                    End If

                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function


    ''' <summary>
    ''' Returns the GPUID for a group id, or an empty string with a message when there is no such
    ''' group. InsertRecordUserName passes the result straight to SendUpdateGroupGPUID.
    ''' </summary>
    Public Function GetGPUIDfromGPSQLID(ByVal inputstg As String) As String

        With Form1

            Dim grpdevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            GetGPUIDfromGPSQLID = ""

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"


                Try

                    grpdevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT GPUID FROM dbo.CYVATRAGroup WHERE (GPSQLID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    If grpdevicers.EOF = False Then
                        GetGPUIDfromGPSQLID = grpdevicers.Fields("GPUID").Value
                    Else
                        MsgBox("There are no records in dataset for GPUID -> [" & inputstg & "]")
                    End If

                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Fills lbMainGroup with the name of every group the device belongs to, using one
    ''' GetGroupNamefromGPSQLID lookup per membership row. It also puts the device's Description in
    ''' txbMaintName. When the device has no memberships, the list shows a single placeholder line
    ''' and txbMaintName is left as it was.
    ''' </summary>
    Public Sub GetGroupfromDeviceMaint(ByVal inputstg As String)

        With Form1

            Dim grpdevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()
            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Form1.lbMainGroup.Items.Clear()

                Try

                    grpdevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT PagerID,GPSQLID FROM dbo.CYVATRAGroupMembers WHERE (PagerID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    If grpdevicers.EOF = False Then
                        ' The name is fetched once, before the loop, and the log entry after the
                        ' loop reuses it from the text box.
                        .txbMaintName.Text = GetUserfromDevice(inputstg)
                        While grpdevicers.EOF = False
                            .lbMainGroup.Items.Add(GetGroupNamefromGPSQLID(grpdevicers.Fields("GPSQLID").Value))
                            grpdevicers.MoveNext()
                        End While
                        AL.AddMainLog("Found User [" & .txbMaintName.Text & "]")
                    Else
                        Form1.lbMainGroup.Items.Add("Member not in any Groups")
                    End If
                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Does the same membership lookup as GetGroupfromDeviceMaint, but fills lbMemberGroups and
    ''' leaves the name box and the logs untouched.
    ''' </summary>
    Public Sub GetGroupfromDevice(ByVal inputstg As String)

        With Form1

            Dim grpdevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Form1.lbMemberGroups.Items.Clear()

                Try

                    grpdevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT PagerID,GPSQLID FROM dbo.CYVATRAGroupMembers WHERE (PagerID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    If grpdevicers.EOF = False Then
                        While grpdevicers.EOF = False
                            .lbMemberGroups.Items.Add(GetGroupNamefromGPSQLID(grpdevicers.Fields("GPSQLID").Value))
                            grpdevicers.MoveNext()
                        End While
                    Else
                        Form1.lbMemberGroups.Items.Add("Member not in any Groups")
                    End If
                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Searches users whose PagerID contains inputstg. With exactly one match, it shows btnChange,
    ''' fills the name and old-number boxes and lists that device's groups. With several matches,
    ''' each row hides btnChange and clears the name. With no match, the boxes keep their previous
    ''' values.
    ''' </summary>
    Public Sub GetSortedMaintDevice(ByVal inputstg As String)

        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT PagerID,Description FROM dbo.CYVATRAUser WHERE (PagerID LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY PagerID ASC"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    While rSDevicers.EOF = False
                        Dim MemberName As String

                        ' NULL descriptions are shown as Unknown, so the name box receives text
                        ' rather than DBNull.
                        If IsDBNull(rSDevicers.Fields("Description").Value) Then
                            MemberName = "Unknown"
                        Else
                            MemberName = rSDevicers.Fields("Description").Value
                        End If

                        If rSDevicers.RecordCount = 1 Then
                            .btnChange.Visible = True
                            .txbMaintName.Text = MemberName
                            .txbOldNumber.Text = rSDevicers.Fields("PagerID").Value
                            GetGroupfromDeviceMaint(.txbOldNumber.Text)
                        Else
                            .btnChange.Visible = False
                            .txbMaintName.Text = ""
                        End If
                        rSDevicers.MoveNext()
                    End While
                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("GetSortedMaintDevice: there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Appends every row of the open rs2Data to lbUserName and rebuilds UM and UD in the same
    ''' order. lbUserName is not cleared here, and the callers run it only when RecordCount is not
    ''' 0. NULL values become Unknown plus the 1-based row number, for example Unknown3 for the
    ''' third row.
    ''' </summary>
    Private Sub UpdateUserDisplay()

        With Form1

            Dim InputList As String
            Dim Counter As Integer
            Counter = 1
            Dim MTemp As String
            Dim DTemp As String
            UM.Clear()
            UD.Clear()
            rs2Data.MoveFirst()

            While Not rs2Data.EOF

                If IsDBNull(rs2Data.Fields("PagerID").Value) Then
                    DTemp = "Unknown" & Counter
                Else
                    DTemp = rs2Data.Fields("PagerID").Value
                End If

                If IsDBNull(rs2Data.Fields("Description").Value) Then
                    MTemp = "Unknown" & Counter
                Else
                    MTemp = rs2Data.Fields("Description").Value
                End If

                If SortMembersByName = False Then
                    ' For the PagerID-first layout, the ID plus seven spaces is cut to 12
                    ' characters. A 5-character ID keeps all 7 spaces and fills 12 columns. A
                    ' 10-character ID keeps only 2 spaces, and an ID of 12 or more characters is
                    ' cut to 12 with no gap before the name.
                    InputList = Strings.Left(DTemp & "       ", 12) & MTemp
                Else
                    ' For the name-first layout, the name plus sixteen spaces is cut to 25
                    ' characters. Names of 9 to 25 characters therefore end at column 25. A
                    ' 5-character name gives only 21 characters, and longer names are cut to 25.
                    InputList = Strings.Left(MTemp & "                ", 25) & DTemp
                End If

                .lbUserName.Items.Add(InputList)
                UM.Add(MTemp)
                UD.Add(DTemp)

                ' With exactly one row, the user is also copied into the device and name boxes and
                ' btnAdd is shown. Otherwise btnAdd is hidden.
                If rs2Data.RecordCount = 1 Then
                    .txbUserDevice.Text = DTemp
                    .txbUserSelect.Text = MTemp
                    .btnAdd.Visible = True
                Else
                    .btnAdd.Visible = False
                End If

                Counter = Counter + 1
                rs2Data.MoveNext()

            End While

        End With

    End Sub

    ''' <summary>
    ''' Lists users whose PagerID contains inputstg, sorted according to SortMembersByName, into
    ''' lbUserName through rs2Data and UpdateUserDisplay. Unlike GetSortedUserNameNOTinMembers, it
    ''' neither excludes current members nor requires a selected group.
    ''' </summary>
    Public Sub GetSortedUserDevice(ByVal inputstg As String)

        With Form1


            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    rs2Data = New ADODB.Recordset

                    If SortMembersByName = True Then
                        RS_QUERY = "SELECT PagerID,Description FROM dbo.CYVATRAUser WHERE (PagerID LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY Description ASC"
                    Else
                        RS_QUERY = "SELECT PagerID,Description FROM dbo.CYVATRAUser WHERE (PagerID LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY PagerID ASC"
                    End If

                    rs2Data.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    ' The list and both parallel lists are cleared before UpdateUserDisplay
                    ' appends, which keeps their indexes aligned. The count label is updated even
                    ' when the count is zero.
                    .lbUserName.Items.Clear()
                    UM.Clear()
                    UD.Clear()
                    .lbRecordCt.Text = "Count = " & rs2Data.RecordCount
                    If Not rs2Data.RecordCount = 0 Then
                        UpdateUserDisplay()
                    End If

                    rs2Data.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub
    ''' <summary>
    ''' Lists every user who is not yet a member of the current group, using a NOT IN subquery on
    ''' GPSQLID. A GPSQLID below 1 stops with a message before any query runs. UM and UD are reset
    ''' inside UpdateUserDisplay only when rows exist.
    ''' </summary>
    Public Sub GetALLUserNameNOTMember()

        With Form1

            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    rs2Data = New ADODB.Recordset

                    If GPSQLID < 1 Then
                        MsgBox("Group has not been selected")
                        ' Exit Sub leaves before rs2Data is opened, so there is nothing to close.
                        Exit Sub
                    End If

                    If SortMembersByName = True Then
                        RS_QUERY = "SELECT Description,PagerID FROM dbo.CYVATRAUser WHERE PagerID NOT IN (SELECT PagerID FROM CYVATRAGroupMembers WHERE GPSQLID = " & GPSQLID & ") ORDER BY Description ASC"
                    Else
                        RS_QUERY = "SELECT Description,PagerID FROM dbo.CYVATRAUser WHERE PagerID NOT IN (SELECT PagerID FROM CYVATRAGroupMembers WHERE GPSQLID = " & GPSQLID & ") ORDER BY PagerID ASC"
                    End If

                    rs2Data.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    .lbUserName.Items.Clear()
                    ' The list is cleared and hidden here, and this method does not make it
                    ' visible again.
                    .lbUserName.Visible = False
                    .lbRecordCt.Text = "Count = " & rs2Data.RecordCount
                    If Not rs2Data.RecordCount = 0 Then
                        UpdateUserDisplay()
                    End If
                    rs2Data.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub
    ''' <summary>
    ''' Counts users whose PagerID contains inputstg by walking the whole recordset, since an ADO
    ''' dynamic cursor may report RecordCount as -1. With exactly one match, it puts that user's
    ''' Description in txbMaintName. It stops with a message when GPSQLID is below 1.
    ''' </summary>
    Public Sub GetSortedDeviceMaint(ByVal inputstg As String)

        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset

                    If GPSQLID < 1 Then
                        MsgBox("Group has not been selected")
                        Exit Sub
                    End If

                    RS_QUERY = "SELECT Description,PagerID FROM dbo.CYVATRAUser WHERE (PagerID LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY Description ASC"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    Dim Recordcountr As Integer
                    Recordcountr = 0

                    While rSDevicers.EOF = False
                        Recordcountr = Recordcountr + 1
                        rSDevicers.MoveNext()
                    End While

                    If Recordcountr = 1 Then
                        ' After the counting loop the cursor sits at EOF. MovePrevious brings it
                        ' back to the single row.
                        rSDevicers.MovePrevious()
                        .txbMaintName.Text = rSDevicers.Fields("Description").Value
                    End If

                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Works like GetALLUserNameNOTMember, but also keeps only users whose Description contains
    ''' inputstg, and it leaves lbUserName visible. Example: with group 12 selected and the input
    ''' jo, only non-members of group 12 whose name contains jo are listed.
    ''' </summary>
    Public Sub GetSortedUserNameNOTinMembers(ByVal inputstg As String)

        With Form1

            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    rs2Data = New ADODB.Recordset

                    If GPSQLID < 1 Then
                        MsgBox("Group has not been selected")
                        Exit Sub
                    End If

                    If SortMembersByName = True Then
                        RS_QUERY = "SELECT Description,PagerID FROM dbo.CYVATRAUser WHERE PagerID NOT IN (SELECT PagerID FROM CYVATRAGroupMembers WHERE GPSQLID = " & GPSQLID & ") AND (Description LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY Description ASC"
                    Else
                        RS_QUERY = "SELECT Description,PagerID FROM dbo.CYVATRAUser WHERE PagerID NOT IN (SELECT PagerID FROM CYVATRAGroupMembers WHERE GPSQLID = " & GPSQLID & ") AND (Description LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY PagerID ASC"
                    End If
                    rs2Data.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    .lbUserName.Items.Clear()
                    .lbRecordCt.Text = "Count = " & rs2Data.RecordCount
                    If Not rs2Data.RecordCount = 0 Then
                        UpdateUserDisplay()
                    End If

                    rs2Data.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Closes the shared connection only when it is open. Because MasterCon is shared, this affects
    ''' every instance, and the next query method reopens it through ConnectDB.
    ''' </summary>
    Public Sub CloseDatabase()

        If MasterCon.State = 1 Then

            Try
                MasterCon.Close()
                AL.AddAuditLog("Database closed")
            Catch ex As Exception
                MsgBox("Failed to close database" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Always reloads ML, MD and lbGDevice for the current GPSQLID and hides the delete and add
    ''' buttons. User search results are kept.
    ''' </summary>
    Public Sub RefreshMembersOnlyGroupfromGUID()

        With Form1
            GetGroupMembersGPSQLID(GPSQLID, False)
        End With

    End Sub

    Public Sub RefreshGroupfromGUID()

        '''This will refresh the group info and clear the user info
        With Form1
            GetGroupMembersGPSQLID(GPSQLID, False) 'This will refresh group info
            ClearGroupMembershipSearch()
        End With

    End Sub
    ''' <summary>
    ''' Empties only the user search area and hides btnAdd. Group fields and member lists stay as
    ''' they are.
    ''' </summary>
    Public Sub ClearGroupMembershipSearch()

        With Form1
            .btnAdd.Visible = False
            .lbUserName.Items.Clear()
            .txbUserDevice.Text = ""
            .txbUserSelect.Text = ""
        End With

    End Sub
    ''' <summary>
    ''' Shows the group with exactly this GPUID. With one match, it displays the group, loads
    ''' members only if lbGDevice is empty, and enables user search. With several matches, it clears
    ''' the membership panel, and with none it shows a message. Unlike GetSortedGroupfromGUID, it
    ''' neither checks nor sets LockedBy.
    ''' </summary>
    Public Sub GetGroupfromGUID(ByVal inputstg As String)

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim rSDevicers As ADODB.Recordset
                Dim RS_QUERY As String = "Query not set"
                Form1.lbGroups.Items.Clear()

                Try

                    rSDevicers = New ADODB.Recordset

                    RS_QUERY = "SELECT * FROM dbo.CYVATRAGroup WHERE (GPUID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    Form1.lbGroups.Items.Clear()

                    If rSDevicers.EOF = False Then

                        While rSDevicers.EOF = False

                            Form1.lbGroups.Items.Add(rSDevicers.Fields("GroupName").Value)

                            If rSDevicers.RecordCount = 1 Then
                                ' DoGroupMembershipDisplay must run first because it sets GPSQLID,
                                ' which the next call passes on.
                                DoGroupMembershipDisplay(rSDevicers)
                                GetGroupMembersGPSQLID(GPSQLID, True)
                                SetSearchUser(True)
                            Else
                                ClearGroupMembership()
                            End If

                            rSDevicers.MoveNext()

                        End While

                    Else
                        MsgBox("There are no records in dataset for GPUID -> [" & inputstg & "]")
                    End If

                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub


    ''' <summary>
    ''' Searches groups whose GPUID contains inputstg. When exactly one matches, it opens the group
    ''' only if its LockedBy is NULL or equals the current user, and a free group is locked through
    ''' LOCKGROUP before being shown. A group locked by someone else is cleared from the screen, and
    ''' the locking user and lock time are shown. No match clears txbGUID.
    ''' </summary>
    Public Sub GetSortedGroupfromGUID(ByVal inputstg As String)

        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            ' Only the one-row branch sets this, so its value is never carried from one row to
            ' another through the lock test.
            Dim MyData As Boolean

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"
                Form1.lbGroups.Items.Clear()

                Try

                    rSDevicers = New ADODB.Recordset

                    RS_QUERY = "SELECT * FROM dbo.CYVATRAGroup WHERE (GPUID LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%')"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    Form1.lbGroups.Items.Clear()

                    If rSDevicers.EOF = False Then

                        While Not rSDevicers.EOF

                            Form1.lbGroups.Items.Add(rSDevicers.Fields("GroupName").Value)

                            If rSDevicers.RecordCount = 1 Then

                                If IsDBNull(rSDevicers.Fields("LockedBy").Value) Then
                                    MyData = True
                                    .lbLOCK.Visible = True
                                    LOCKGROUP(rSDevicers.Fields("GPSQLID").Value)
                                Else

                                    If rSDevicers.Fields("LockedBy").Value = PWD.GetUserName Then
                                        MyData = True
                                    End If

                                End If

                                If MyData Then
                                    LOCKGROUP(rSDevicers.Fields("GPSQLID").Value)
                                    ' The display step runs before the member load because the
                                    ' load uses the GPSQLID that DoGroupMembershipDisplay has just
                                    ' set. Passing True means members load only when lbGDevice is
                                    ' empty.
                                    DoGroupMembershipDisplay(rSDevicers)
                                    SetSearchUser(True)
                                    GetGroupMembersGPSQLID(GPSQLID, True)
                                Else
                                    ClearGroupMembership()
                                    MsgBox("This record was locked by user " & rSDevicers.Fields("LockedBy").Value & " at " & rSDevicers.Fields("DT_LockedTime").Value)
                                End If

                            Else
                                ClearGroupMembership()
                            End If

                            rSDevicers.MoveNext()

                        End While

                    Else
                        .txbGUID.Text = ""
                    End If

                    rSDevicers.Close()

                Catch ex As Exception

                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Copies one group row into the group panel and sets the shared GPSQLID, which every later
    ''' member load, add and delete uses. It also clears the user search area.
    ''' </summary>
    Public Sub DoGroupMembershipDisplay(ByVal rsData As ADODB.Recordset)

        With Form1

            GPSQLID = rsData.Fields("GPSQLID").Value
            .txbGroupName.Text = rsData.Fields("GroupName").Value
            .txbGUID.Text = rsData.Fields("GPUID").Value
            .txbRegion.Text = rsData.Fields("Region").Value
            .txbmemberType.Text = rsData.Fields("GroupType").Value
            .chkEnabled.Checked = rsData.Fields("IsEnabled").Value
            .chkCAD.Checked = rsData.Fields("CAD_Verified").Value
            .chkActivationMembership.Checked = rsData.Fields("Activation").Value
            .txbInfoMember.Text = rsData.Fields("Special_Information").Value

            .lbUserName.Items.Clear()
            .txbUserSelect.Text = ""
            .txbUserDevice.Text = ""

            ' Only the three timestamp columns are tested for NULL. When one is NULL, its label
            ' keeps whatever it showed before.
            If Not IsDBNull(rsData.Fields("DT_Created").Value) Then .lbCreatedTS.Text = rsData.Fields("DT_Created").Value
            If Not IsDBNull(rsData.Fields("DT_Modified").Value) Then .lbModifiedTS.Text = rsData.Fields("DT_Modified").Value
            If Not IsDBNull(rsData.Fields("DT_LastSent").Value) Then .lbLastMessTS.Text = rsData.Fields("DT_LastSent").Value

            .RadioButton2.Checked = True

        End With

    End Sub

    ''' <summary>
    ''' Resets the group panel to no group. It empties the member list and ML and MD, unchecks the
    ''' boxes, hides lbLOCK and disables user search. The group name and GUID boxes are not cleared,
    ''' and no database lock is released.
    ''' </summary>
    Public Sub ClearGroupMembership()

        With Form1
            .lbGDevice.Items.Clear()
            ML.Clear()
            MD.Clear()
            .lbUserName.Items.Clear()
            .lbCreatedTS.Text = ""
            .lbModifiedTS.Text = ""
            .lbLastMessTS.Text = ""
            .txbRegion.Text = ""
            .txbmemberType.Text = ""
            .chkEnabled.Checked = False
            .chkCAD.Checked = False
            .chkActivationMembership.Checked = False
            ' -1 is the marker that InsertRecordUserName treats as no group, and the user searches
            ' stop on any value below 1.
            GPSQLID = -1
            .lbLOCK.Visible = False
            SetSearchUser(False)
        End With

    End Sub


    ''' <summary>
    ''' Returns the PagerID of the first user whose Description equals inputstg, or an empty string
    ''' when none match or on error. Duplicate descriptions resolve to whichever row the server
    ''' returns first.
    ''' </summary>
    Public Function GetDevicefromUser(ByVal inputstg As String) As String

        With Form1

            GetDevicefromUser = ""

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim grpdevicers As ADODB.Recordset
                Dim RS_QUERY As String = "Query not set"

                Try

                    grpdevicers = New ADODB.Recordset

                    RS_QUERY = "SELECT PagerID FROM dbo.CYVATRAUser WHERE (Description = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    If grpdevicers.EOF = False Then
                        GetDevicefromUser = grpdevicers.Fields("PagerID").Value
                    Else
                        GetDevicefromUser = ""
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Returns the GPMSQLID of the membership row for the device in group gpindex, or -1 when there
    ''' is none. DeleteMemberUserDevice deletes by this id.
    ''' </summary>
    Public Function GetGMSQLIDfromUser(ByVal inputstg As String, ByVal gpindex As Integer) As Integer

        With Form1

            GetGMSQLIDfromUser = -1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim grpdevicers As ADODB.Recordset
                Dim RS_QUERY As String = "Query not set"


                Try

                    grpdevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT GPMSQLID FROM dbo.CYVATRAGroupMembers WHERE (PagerID = '" & CheckTextDelimiterSQL(inputstg) & "') AND (GPSQLID = " & gpindex & ")"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    If grpdevicers.EOF = False Then
                        GetGMSQLIDfromUser = grpdevicers.Fields("GPMSQLID").Value
                    Else
                        GetGMSQLIDfromUser = -1
                    End If
                    grpdevicers.Close()


                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Executes a statement built entirely by the caller, without changing it. It returns True when
    ''' at least one row was affected.
    ''' </summary>
    Public Function ChangeGroup(ByVal rs_query As String) As Boolean

        With Form1

            ChangeGroup = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    MasterCon.Execute(rs_query, RecordsAffected)

                    If Not RecordsAffected = 0 Then ChangeGroup = True

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Sets one text column of a user row, quoting newfield through CheckTextDelimiterSQL. fieldstg
    ''' is used as the column name itself. Example: ("1234", "Jones", "Description") sets
    ''' Description to Jones for PagerID 1234. It returns True with an audit entry only when a row
    ''' changed.
    ''' </summary>
    Public Function ChangeUserDevice(ByVal userdevice As String, ByVal newfield As String, fieldstg As String) As Boolean

        With Form1

            ChangeUserDevice = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    Dim RS_QUERY = "UPDATE dbo.CYVATRAUser SET " & fieldstg & " = '" & CheckTextDelimiterSQL(newfield) & "' WHERE(PagerID = '" & CheckTextDelimiterSQL(userdevice) & "')"
                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If Not RecordsAffected = 0 Then
                        AL.AddAuditLog("Updated User table for [" & userdevice & "] Field [" & fieldstg & "] to Value [" & newfield & "]")
                        ChangeUserDevice = True
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function
    ''' <summary>
    ''' Returns the Description for an exact PagerID. It returns an empty string when there is no
    ''' such user, on error, or when not connected.
    ''' </summary>
    Public Function GetUserfromDevice(ByVal inputstg As String) As String

        With Form1

            Dim grpdevicers As ADODB.Recordset
            Dim RS_QUERY As String

            GetUserfromDevice = ""

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"


                Try

                    grpdevicers = New ADODB.Recordset

                    RS_QUERY = "SELECT Description FROM dbo.CYVATRAUser WHERE (PagerID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                    grpdevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    If grpdevicers.EOF = False Then
                        GetUserfromDevice = grpdevicers.Fields("Description").Value
                    Else
                        GetUserfromDevice = ""
                    End If
                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Rebuilds lbGDevice with one line per member of group inputstg. The LEFT JOIN keeps members
    ''' that have no user row, with a NULL Description. ML and MD get exactly one entry per line,
    ''' keeping all three aligned. It does not open the connection itself; GetGroupMembersGPSQLID
    ''' calls ConnectDB before calling it.
    ''' </summary>
    Public Sub GetMembersAddToTable(ByVal inputstg As Integer)
        'GPSQLID
        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String
            Dim devicestg As String

            If MasterCon.State = 1 Then

                ' Counts rows from 1, which makes placeholders such as Unknown2 unique within one
                ' load.
                Dim cterr As Integer

                RS_QUERY = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset

                    If SortMembersByName = False Then
                        RS_QUERY = "SELECT MU.Description,  GM.PagerID FROM dbo.CYVATRAGroupMembers GM LEFT JOIN dbo.CYVATRAUser MU ON GM.PagerID = MU.PagerID WHERE (GM.GPSQLID = " & inputstg & ") ORDER BY GM.PagerID"
                    Else
                        RS_QUERY = "SELECT MU.Description,  GM.PagerID FROM dbo.CYVATRAGroupMembers GM LEFT JOIN dbo.CYVATRAUser MU ON GM.PagerID = MU.PagerID WHERE (GM.GPSQLID = " & inputstg & ") ORDER BY MU.Description"
                    End If

                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    ML.Clear()
                    MD.Clear()
                    .lbGDevice.Items.Clear()

                    If rSDevicers.EOF = False Then

                        While rSDevicers.EOF = False

                            cterr = cterr + 1

                            If SortMembersByName = True Then

                                If Not IsDBNull(rSDevicers.Fields("Description").Value) Then
                                    ML.Add(rSDevicers.Fields("Description").Value)
                                    ' For the name-first layout, the name is padded or cut to
                                    ' exactly 25 characters and then the PagerID follows. Example:
                                    ' Smith becomes Smith followed by 20 spaces.
                                    devicestg = Strings.Left(rSDevicers.Fields("Description").Value & "                         ", 25)
                                Else
                                    ML.Add("Unknown" & cterr)
                                    devicestg = Strings.Left("Unknown" & cterr & "                         ", 25)
                                End If

                                If Not IsDBNull(rSDevicers.Fields("PagerID").Value) Then
                                    MD.Add(rSDevicers.Fields("PagerID").Value)
                                    devicestg = devicestg & rSDevicers.Fields("PagerID").Value
                                Else
                                    MD.Add("Unknown" & cterr)
                                    ' In name-first mode, a missing PagerID becomes a placeholder
                                    ' padded to 25 characters after the name column.
                                    devicestg += Strings.Left("Unknown" & cterr & "                         ", 25)
                                End If

                            Else

                                If Not IsDBNull(rSDevicers.Fields("PagerID").Value) Then
                                    MD.Add(rSDevicers.Fields("PagerID").Value)
                                    ' For the device-first layout, the PagerID is padded or cut to
                                    ' exactly 12 characters and then the name follows. Example:
                                    ' 4471 is followed by 8 spaces.
                                    devicestg = Strings.Left(rSDevicers.Fields("PagerID").Value & "            ", 12)
                                Else
                                    MD.Add("Unknown" & cterr)
                                    devicestg = Strings.Left("Unknown" & cterr & "              ", 12)
                                End If

                                If Not IsDBNull(rSDevicers.Fields("Description").Value) Then
                                    ML.Add(rSDevicers.Fields("Description").Value)
                                    devicestg = devicestg & rSDevicers.Fields("Description").Value
                                Else
                                    ML.Add("Unknown" & cterr)
                                    ' A missing name in device-first mode becomes a placeholder
                                    ' padded to 12 characters, while a real name is appended at
                                    ' its full length.
                                    devicestg = devicestg & Strings.Left("Unknown" & cterr & "              ", 12)
                                End If

                            End If

                            .lbGDevice.Items.Add(devicestg)
                            rSDevicers.MoveNext()
                            ' Called once per row. The empty-group branch below calls it too, so
                            ' user search is enabled after any load that does not fail.
                            SetSearchUser(True)

                        End While
                        rSDevicers.Close()

                    Else
                        rSDevicers.Close()
                        SetSearchUser(True)
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Loads the members of group inputstg unless checktableempty is True and lbGDevice already has
    ''' items. Example: (12, False) always reloads, while (12, True) reloads only an empty list.
    ''' When the load runs, btDELETE and btnAdd are hidden; when it is skipped, nothing changes.
    ''' </summary>
    Public Sub GetGroupMembersGPSQLID(ByVal inputstg As Integer, ByVal checktableempty As Boolean)
        'GPSQLID

        If Not checktableempty OrElse Not Form1.lbGDevice.Items.Count > 0 Then
            If MasterCon.State = 0 Then ConnectDB()
            GetMembersAddToTable(inputstg)
            Form1.btDELETE.Visible = False
            Form1.btnAdd.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Switches the user search list, both search boxes and the print button together.
    ''' ClearGroupMembership passes False, and the member loads pass True.
    ''' </summary>
    Public Sub SetSearchUser(ByVal input As Boolean)

        With Form1

            .lbUserName.Enabled = input
            .txbUserSelect.Enabled = input
            .txbUserDevice.Enabled = input
            .btnPrintGroup.Visible = input

        End With

    End Sub
    ''' <summary>
    ''' Searches group names that contain inputstg on the main tab and applies the same one-match
    ''' lock rule as GetSortedGroupfromGUID. Several matches disable user search. On error, the
    ''' group name box is cleared and only the exception text is shown.
    ''' </summary>
    Public Sub GetSortedGroupName(ByVal inputstg As String)

        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                RS_QUERY = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT * FROM dbo.CYVATRAGroup WHERE (GroupName Like '%" & CheckTextDelimiterSQL(inputstg) & "%') ORDER BY GroupName ASC"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    Form1.lbGroups.Items.Clear()

                    While rSDevicers.EOF = False

                        Form1.lbGroups.Items.Add(rSDevicers.Fields("GroupName").Value)

                        If rSDevicers.RecordCount = 1 Then
                            ' MyData starts as False for the single-row test, so only a NULL
                            ' LockedBy or one equal to the current user opens the group.
                            Dim MyData As Boolean = False

                            If IsDBNull(rSDevicers.Fields("LockedBy").Value) Then
                                MyData = True
                                .lbLOCK.Visible = True
                                LOCKGROUP(rSDevicers.Fields("GPSQLID").Value)
                            Else

                                If rSDevicers.Fields("LockedBy").Value = PWD.GetUserName Then
                                    MyData = True
                                End If

                            End If

                            If MyData Then
                                DoGroupMembershipDisplay(rSDevicers)
                                ' Passing False forces a reload, replacing any member list that
                                ' was showing before.
                                GetGroupMembersGPSQLID(GPSQLID, False)
                                SetSearchUser(True)
                            Else
                                ClearGroupMembership()
                                MsgBox("This record was locked by user " & rSDevicers.Fields("LockedBy").Value & " at " & rSDevicers.Fields("DT_LockedTime").Value)
                            End If

                        Else
                            SetSearchUser(False)
                        End If

                        rSDevicers.MoveNext()

                    End While
                    rSDevicers.Close()

                Catch ex As Exception

                    .txbGroupName.Text = ""
                    MsgBox(ex.Message)

                End Try

            End If

        End With

    End Sub


    ''' <summary>
    ''' Fills the maintenance user list from an open recordset that has PagerID, Description,
    ''' Network and Region. Each row adds a 12-column PagerID line to lbNewMemberDescript and
    ''' matching MNSM and MNSD entries. With exactly one row, the edit boxes, button states and
    ''' MemberList are filled, which switches the panel from new-user mode to update mode. The
    ''' caller closes the recordset.
    ''' </summary>
    Public Sub DoMaintenaceMemberDisplay(ByVal rdata As ADODB.Recordset)

        With Form1

            ' Passing True keeps the old-user search boxes and the state of btnNewUser while
            ' clearing the previous results.
            ClearMaintenanceMemberDisplay(True)

            While rdata.EOF = False

                Dim MemberLine As String
                Dim MemberName As String
                Dim MemberDevice As String

                If IsDBNull(rdata.Fields("Description").Value) Then
                    MemberName = "Unknown"
                Else
                    MemberName = rdata.Fields("Description").Value
                End If

                MemberDevice = rdata.Fields("PagerID").Value

                MemberLine = Strings.Left(MemberDevice & "       ", 12) & MemberName
                .lbNewMemberDescript.Items.Add(MemberLine)

                MNSM.Add(MemberName)
                MNSD.Add(MemberDevice)

                ' In the one-row case, the PagerID box is disabled so that an update cannot change
                ' the key, while the network and region combos stay editable.
                If rdata.RecordCount = 1 Then

                    AL.AddNewUpdateLog("Found user in CYVATRAUser table [" & MemberName & "]")
                    .txbNewUserDevice.Text = MemberDevice
                    .txbNewUserName.Text = MemberName
                    .txbNewUserNetwork.Text = rdata.Fields("Network").Value
                    .txbNewUserRegion.Text = rdata.Fields("Region").Value

                    .btnNewUserUpdate.Visible = True
                    .cmdDelete.Visible = True
                    .btnNewUser.Visible = False
                    .txbNewUserDevice.Enabled = False
                    .cmbNetworkNewUser.Enabled = True
                    .cmbNewUserRegion.Enabled = True

                    MemberList.Clear()
                    MemberList.Add(MemberDevice)
                    MemberList.Add(MemberName)
                    MemberList.Add(rdata.Fields("Network").Value)
                    MemberList.Add(rdata.Fields("Region").Value)

                End If

                rdata.MoveNext()

            End While

        End With

    End Sub

    ''' <summary>
    ''' Clears the results and edit boxes of the user maintenance panel and restores black text.
    ''' With assearch False, it also clears the old-user search boxes and shows btnNewUser.
    ''' </summary>
    Public Sub ClearMaintenanceMemberDisplay(ByVal assearch As Boolean)


        With Form1

            If assearch = False Then
                .txbOldUserDevice.Text = ""
                .txbOldUserName.Text = ""
                .btnNewUser.Visible = True
            End If

            .lbNewMemberDescript.Items.Clear()
            MNSM.Clear()
            MNSD.Clear()
            .txbNewUserDevice.Text = ""
            .txbNewUserName.Text = ""
            .txbNewUserNetwork.Text = ""
            .txbNewUserRegion.Text = ""
            .btnNewUserUpdate.Visible = False
            .txbNewUserDevice.Enabled = True
            .cmdDelete.Visible = False
            .cmbNewUserRegion.Enabled = True
            .cmbNetworkNewUser.Enabled = True
            .cmbNewUserRegion.Text = ""
            .cmbNetworkNewUser.Text = ""
            .txbNewUserDevice.Enabled = True
            .txbNewUserNetwork.ForeColor = Color.Black
            .txbNewUserRegion.ForeColor = Color.Black
            .txbNewUserName.ForeColor = Color.Black

        End With
    End Sub


    ''' <summary>
    ''' Runs a contains search over the column named by devicetype, such as PagerID, and passes the
    ''' result to DoMaintenaceMemberDisplay. devicetype goes into the statement as a column name.
    ''' </summary>
    Public Sub GetSortedOldUser(ByVal inputstg As String, ByVal devicetype As String)

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim rSDevicers As ADODB.Recordset
                Dim RS_QUERY As String = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT PagerID,Description,Region,Network FROM dbo.CYVATRAUser WHERE (" & devicetype & " LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%')"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    DoMaintenaceMemberDisplay(rSDevicers)
                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Lists every row as GroupName, a tab, then GPUID in lbSearchGroupName, with matching MGSM and
    ''' MGSD entries. With exactly one row, it applies the lock rule: a free group is locked and
    ''' opened, a group held by the current user is opened, and another user's lock only shows a
    ''' message. Opening fills the edit boxes, switches to update mode and stores the nine GroupList
    ''' values. rdata is late bound, so field names are checked only at run time.
    ''' </summary>
    Public Sub DoMaintenaceGroupDisplay(ByVal rdata As Object)

        With Form1

            ClearGroupDisplay(True)
            Dim MyData As Boolean
            While rdata.EOF = False

                MGSM.Add(rdata.Fields("GroupName").Value)
                MGSD.Add(rdata.Fields("GPUID").Value)
                .lbSearchGroupName.Items.Add(rdata.Fields("GroupName").Value & vbTab & rdata.Fields("GPUID").Value)

                ' RecordCount is usable here because GetSortedGroup opens the recordset with a
                ' static cursor.
                If rdata.RecordCount = 1 Then

                    If IsDBNull(rdata.Fields("LockedBy").Value) Then
                        LOCKGROUP(rdata.Fields("GPSQLID").Value)
                        MyData = True
                    Else

                        If rdata.Fields("LockedBy").Value = PWD.GetUserName Then
                            MyData = True
                        End If

                    End If

                    If MyData Then
                        AL.AddNewGroupUpdateLog("Found Group in CYVATRAGroup table [" & rdata.Fields("GroupName").Value & "]")
                        .txbNewGroupGUIDAlias.Text = CheckForNull(rdata, "GPUID_Alias")
                        .txbNewgroupName.Text = rdata.Fields("GroupName").Value
                        .txbNewGroupGUID.Text = rdata.Fields("GPUID").Value
                        .txbGPSQLID.Text = rdata.Fields("GPSQLID").Value
                        .txbNewGroupRegion.Text = rdata.Fields("Region").Value
                        .chkCADNewGroup.Checked = rdata.Fields("CAD_Verified").Value
                        .chkEnabledNewgroup.Checked = rdata.Fields("IsEnabled").Value
                        .chkActivation.Checked = rdata.Fields("Activation").Value
                        .txbInfo.Text = CheckForNull(rdata, "Special_Information")
                        .txbGroupType.Text = CheckForNull(rdata, "GroupType")
                        .btnNewGroup.Visible = False
                        .btnUpdateGroup.Visible = True
                        .cmbNewGroup.Enabled = True
                        .btnInfo.Visible = True
                        .txbNewGroupGUID.Enabled = False

                        ' GroupList is cleared first, so it holds only the group just opened, in
                        ' the index order that GetGroupListItem expects.
                        GroupList.Clear()
                        GroupList.Add(rdata.Fields("GPUID").Value)
                        GroupList.Add(rdata.Fields("GroupName").Value)
                        GroupList.Add(rdata.Fields("Region").Value)
                        GroupList.Add(CheckForNull(rdata, "GPUID_Alias"))
                        GroupList.Add(rdata.Fields("IsEnabled").Value)
                        GroupList.Add(rdata.Fields("CAD_Verified").Value)
                        GroupList.Add(rdata.Fields("Activation").Value)
                        GroupList.Add(CheckForNull(rdata, "Special_Information"))
                        GroupList.Add(rdata.fields("GroupType").value)

                    Else
                        MsgBox("This record was locked by user " & rdata.Fields("LockedBy").Value & " at " & rdata.Fields("DT_LockedTime").Value)
                    End If

                End If

                rdata.MoveNext()

            End While

        End With

    End Sub

    ''' <summary>
    ''' Clears the group maintenance panel and MGSM and MGSD. With assearch True, it keeps the
    ''' search boxes and disables cmbNewGroup for a fresh search. With False, it also clears the
    ''' search boxes and returns to new-group mode.
    ''' </summary>
    Public Sub ClearGroupDisplay(ByVal assearch As Boolean)

        With Form1

            If assearch = False Then
                .txbSearchGroupGUID.Text = ""
                .txbSearchGroupName.Text = ""
                .btnNewGroup.Visible = True
                .btnUpdateGroup.Visible = False
                .cmbNewGroup.Enabled = True
                .btnInfo.Visible = True
            Else
                .cmbNewGroup.Enabled = False
            End If

            .lbSearchGroupName.Items.Clear()
            .txbNewGroupGUIDAlias.Text = ""
            .txbNewgroupName.Text = ""
            .txbNewGroupGUID.Text = ""
            .txbNewGroupGUID.Enabled = True
            .txbGPSQLID.Text = ""
            .txbNewGroupRegion.Text = ""
            .txbInfo.Text = ""
            .txbGroupType.Text = ""
            .chkCADNewGroup.Checked = False
            .chkEnabledNewgroup.Checked = False
            .chkActivation.Checked = False
            .cmbNewGroup.Text = ""
            .cmbGroupType.Text = ""

            MGSD.Clear()
            MGSM.Clear()
            .txbNewGroupRegion.ForeColor = Color.Black
            .txbNewgroupName.ForeColor = Color.Black
            .chkEnabledNewgroup.ForeColor = Color.Black
            .chkCADNewGroup.ForeColor = Color.Black

            ' The combos were cleared of text above, and this call also refills their item lists
            ' from RegionTypeList and GroupTypeList.
            GetALLRegionsGroup()

        End With

    End Sub


    ''' <summary>
    ''' Writes a tab-separated listing of every group, ordered by name, through SWF.WriteToFile: a
    ''' header, then one line per member, or a No members line for an empty group. For each group it
    ''' reloads ML, MD and lbGDevice through GetGroupMembersGPSQLID, so those hold each group's
    ''' members in turn.
    ''' </summary>
    Public Sub PrintAllGroups()

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim rSDevicers As ADODB.Recordset
                Dim rdatastg As String
                Dim RS_Query As String = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset
                    RS_Query = "SELECT GPSQLID, GPUID, GPUID_Alias, Region, GroupType, GroupName FROM dbo.CYVATRAGroup ORDER BY GroupName"

                    rSDevicers.Open(RS_Query, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    PrintLogStg = "Name" & vbTab & "CallSign" & vbTab & "Region" & vbTab & "Type" & vbTab & "Member" & vbTab & "Device" & vbCrLf
                    SWF.WriteToFile(PrintLogStg)
                    While rSDevicers.EOF = False

                        PrintLogStg = ""
                        ' The alias is left-padded with zeros to 7 characters. For example, 42
                        ' gives 0000042, and a value of 7 or more characters keeps only its last
                        ' 7.
                        rdatastg = rSDevicers.Fields("GroupName").Value & vbTab & rSDevicers.Fields("GPUID").Value &
                        vbTab & Strings.Right("0000000" & rSDevicers.Fields("GPUID_Alias").Value, 7) & vbTab & rSDevicers.Fields("Region").Value & vbTab & rSDevicers.Fields("GroupType").Value

                        ML.Clear()
                        MD.Clear()

                        ' Passing False is needed so that each group reloads even though lbGDevice
                        ' still holds the previous group's members.
                        GetGroupMembersGPSQLID(rSDevicers.Fields("GPSQLID").Value, False)

                        If ML.Count <> 0 Then
                            For searchr As Integer = 0 To ML.Count - 1
                                ' The apostrophe before each PagerID is part of the written
                                ' output.
                                PrintLogStg &= vbCrLf & rdatastg & vbTab & ML.Item(searchr) & vbTab & "'" & MD.Item(searchr)
                            Next
                            SWF.WriteToFile(PrintLogStg & vbCrLf)
                        Else
                            PrintLogStg &= vbCrLf & rdatastg & vbTab & "No members"
                            SWF.WriteToFile(PrintLogStg & vbCrLf)
                        End If
                        rSDevicers.MoveNext()

                    End While

                    rSDevicers.Close()
                    ' Each group was loaded into the shared member lists, so the open group's members go back.
                    If GPSQLID > 0 Then RefreshMembersOnlyGroupfromGUID() Else ClearGroupMembership()

                Catch ex As Exception
                    MsgBox("GetSortedGroup: there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try
            End If

        End With

    End Sub

    ''' <summary>
    ''' Runs a contains search on the column named in devicetype (GPUID when called from
    ''' LoadMaintenaceTabGroupDisplay) and passes the rows to DoMaintenaceGroupDisplay, which also
    ''' locks a single free match.
    ''' </summary>
    Public Sub GetSortedGroup(ByVal inputstg As String, ByVal devicetype As String)

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim rSDevicers As ADODB.Recordset
                Dim RS_QUERY As String = "Query not set"

                Try
                    rSDevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT * FROM dbo.CYVATRAGroup WHERE (" & devicetype & " LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%')"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    DoMaintenaceGroupDisplay(rSDevicers)
                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("GetSortedGroup: there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Fills lstUserMember with 12-column PagerID lines followed by names and rebuilds MSM and MSD
    ''' in the same order, with NULLs shown as Unknown. With exactly one row, it fills the member
    ''' detail boxes, shows Empty for a NULL Vehicle and lists that device's groups. Otherwise it
    ''' hides btnAdd.
    ''' </summary>
    Private Sub DoMembersDisplay(ByVal rdata As ADODB.Recordset)

        With Form1

            Dim MemberLine As String
            Dim MemberName As String
            Dim MemberDevice As String

            MSD.Clear()
            MSM.Clear()

            While rdata.EOF = False

                If IsDBNull(rdata.Fields("PagerID").Value) Then
                    MemberDevice = "Unknown"
                Else
                    MemberDevice = rdata.Fields("PagerID").Value
                End If

                If IsDBNull(rdata.Fields("Description").Value) Then
                    MemberName = "Unknown"
                Else
                    MemberName = rdata.Fields("Description").Value
                End If

                MemberLine = Strings.Left(MemberDevice & "       ", 12) & MemberName
                .lstUserMember.Items.Add(MemberLine)
                MSM.Add(MemberName)
                MSD.Add(MemberDevice)

                ' Only this one-row branch fills the detail boxes, so with several rows they keep
                ' the last single user shown.
                If rdata.RecordCount = 1 Then
                    .txbPagerID.Text = rdata.Fields("PagerID").Value
                    .txbDescript.Text = rdata.Fields("Description").Value
                    .txbRegionMember.Text = rdata.Fields("Region").Value
                    .txbNetwork.Text = rdata.Fields("Network").Value

                    If IsDBNull(rdata.Fields("Vehicle").Value) Then
                        .txbVehicle.Text = "Empty"
                    Else
                        .txbVehicle.Text = rdata.Fields("Vehicle").Value
                    End If

                    GetGroupfromDevice(rdata.Fields("PagerID").Value)

                Else
                    .btnAdd.Visible = False
                End If

                rdata.MoveNext()

            End While

        End With

    End Sub

    ''' <summary>
    ''' Empties the member detail boxes and that member's group list, but leaves lstUserMember and
    ''' MSM and MSD unchanged.
    ''' </summary>
    Public Sub ClearMemberDisplay()

        With Form1

            .txbPagerID.Text = ""
            .txbDescript.Text = ""
            .txbRegionMember.Text = ""
            .txbNetwork.Text = ""
            .txbVehicle.Text = ""
            .lbMemberGroups.Items.Clear()

        End With

    End Sub


    ''' <summary>
    ''' Clears lstUserMember and runs a contains search on the column named in devicetype, selecting
    ''' every user column. It hands the open recordset to DoMembersDisplay and closes it afterwards.
    ''' </summary>
    Public Sub GetSortedUser(ByVal inputstg As String, ByVal devicetype As String)

        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                .lstUserMember.Items.Clear()
                RS_QUERY = "Query not set"

                Try

                    rSDevicers = New ADODB.Recordset
                    RS_QUERY = "SELECT * FROM dbo.CYVATRAUser WHERE (" & devicetype & " LIKE '%" & CheckTextDelimiterSQL(inputstg) & "%')"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    DoMembersDisplay(rSDevicers)
                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns True when a user row with exactly this PagerID exists, and False otherwise,
    ''' including on error.
    ''' </summary>
    Public Function GetUserDevice(ByVal inputstg As String) As Boolean

        GetUserDevice = False

        If MasterCon.State = 0 Then ConnectDB()

        If MasterCon.State = 1 Then

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String = "Query not set"

            Try

                rSDevicers = New ADODB.Recordset
                RS_QUERY = "SELECT PagerID FROM dbo.CYVATRAUser WHERE (PagerID = '" & CheckTextDelimiterSQL(inputstg) & "')"
                rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                If rSDevicers.EOF = False Then
                    GetUserDevice = True
                End If

                rSDevicers.Close()

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
            End Try

        End If

    End Function

    ''' <summary>
    ''' Lists every user's Description, in ascending order, into lstUserMember. MSM and MSD are left
    ''' as they were.
    ''' </summary>
    Public Sub GetAllGroups()

        With Form1

            Dim rSDevicers As ADODB.Recordset
            Dim RS_QUERY As String

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                .lstUserMember.Items.Clear()
                RS_QUERY = "Query Not Set"

                Try

                    rSDevicers = New ADODB.Recordset
                    RS_QUERY = "Select PagerID,Description FROM dbo.CYVATRAUser ORDER BY Description ASC"
                    rSDevicers.Open(RS_QUERY, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    While rSDevicers.EOF = False
                        .lstUserMember.Items.Add(rSDevicers.Fields("Description").Value)
                        rSDevicers.MoveNext()
                    End While

                    rSDevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With


    End Sub


    ''' <summary>
    ''' Adds a user row with PagerID, Region, Network and Description, each quoted through
    ''' CheckTextDelimiterSQL. It returns True with an audit entry only when the insert reports a
    ''' row. Any server error shows a message and returns False.
    ''' </summary>
    Public Function InsertRecordUser(ByVal devicestg As String, ByVal regionstg As String,
                                     ByVal networkstg As String, ByVal namestg As String) As Boolean


        With Form1

            Dim RS_QUERY As String
            Dim FieldNameStg As String
            FieldNameStg = CheckTextDelimiterSQL(namestg)
            InsertRecordUser = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    RS_QUERY = "Query Not Set"
                    RS_QUERY = "INSERT INTO dbo.CYVATRAUser (PagerID,Region,Network,Description) " &
                           "VALUES('" & CheckTextDelimiterSQL(devicestg) & "','" & CheckTextDelimiterSQL(regionstg) & "','" & CheckTextDelimiterSQL(networkstg) & "','" & FieldNameStg & "')"

                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If RecordsAffected > 0 Then
                        AL.AddAuditLog("Inserted into User [" & devicestg & "] [" & regionstg & "]  [" & networkstg & "]   [" & namestg & "]")
                        InsertRecordUser = True
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem inserting into the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Returns the GPSQLID for an exact GPUID, or -1 when there is none. A missing GPUID is written
    ''' to the audit log instead of a message box.
    ''' </summary>
    Public Function GetGPSQLIDfromGPUID(ByVal inputstg As String) As Long

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            GetGPSQLIDfromGPUID = -1

            If MasterCon.State = 1 Then

                Dim grpdevicers As ADODB.Recordset
                Dim RS_Query As String = "Query not set"

                Try

                    grpdevicers = New ADODB.Recordset
                    RS_Query = "SELECT GPSQLID FROM dbo.CYVATRAGroup WHERE (GPUID = '" & CheckTextDelimiterSQL(inputstg) & "')"

                    grpdevicers.Open(RS_Query, MasterCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    If grpdevicers.EOF = False Then
                        GetGPSQLIDfromGPUID = grpdevicers.Fields("GPSQLID").Value
                    Else
                        AL.AddAuditLog("There are no records in dataset for GPUID -> [" & inputstg & "]")
                    End If
                    grpdevicers.Close()

                Catch ex As Exception
                    MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Converts the GPUID to its GPSQLID and sends MDSE|UPDATE|GROUP| followed by that id through
    ''' TCPMTEL.SendPacket. Example: a GPUID whose group id is 17 sends MDSE|UPDATE|GROUP|17, and an
    ''' unknown GPUID sends -1 as the id.
    ''' </summary>
    Public Sub SendUpdateGroupGPUID(ByVal id As String)

        Dim gpsqlid As Long

        gpsqlid = GetGPSQLIDfromGPUID(id)
        TCPMTEL.SendPacket("MDSE|UPDATE|GROUP|" & gpsqlid)

    End Sub

    ''' <summary>
    ''' Sends MDSE|UPDATE|MEMBERSHIP| followed by the group id, for example
    ''' MDSE|UPDATE|MEMBERSHIP|17.
    ''' </summary>
    Public Sub SendUpdateMembership(ByVal id As Long)

        TCPMTEL.SendPacket("MDSE|UPDATE|MEMBERSHIP|" & id)

    End Sub

    ''' <summary>
    ''' Inserts a group with a fixed Agency value and GPUID_Alias set to Empty. The three flags
    ''' arrive as strings and are quoted like text. After a successful insert, it sends a group
    ''' update for the new GPUID, which looks up the new GPSQLID again.
    ''' </summary>
    Public Function InsertRecordGroup(ByVal guidstg As String, ByVal namestg As String, ByVal regionstg As String,
                                      ByVal isenabledchk As String, ByVal cadchk As String, ByVal activat As String, ByVal info As String, ByVal groupttypestg As String) As Boolean

        With Form1

            Dim RS_QUERY As String
            Dim FieldnameStg As String
            FieldnameStg = CheckTextDelimiterSQL(namestg)
            InsertRecordGroup = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try
                    RS_QUERY = "Query Not Set"
                    RS_QUERY = "INSERT INTO dbo.CYVATRAGroup (Agency,GroupType,GPUID_Alias,GPUID,GroupName,Region,IsEnabled,CAD_Verified,Activation,Special_Information) " &
                            "VALUES('ZENLEVEL','" & CheckTextDelimiterSQL(groupttypestg) & "','Empty','" & CheckTextDelimiterSQL(guidstg) & "','" & FieldnameStg & "','" & CheckTextDelimiterSQL(regionstg) & "','" & CheckTextDelimiterSQL(isenabledchk) & "','" & CheckTextDelimiterSQL(cadchk) & "','" & CheckTextDelimiterSQL(activat) & "','" & CheckTextDelimiterSQL(info) & "')"
                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If RecordsAffected > 0 Then
                        AL.AddAuditLog("Inserted into Group [" & guidstg & "] [" & FieldnameStg & "]  [" & regionstg & "]")
                        InsertRecordGroup = True
                        SendUpdateGroupGPUID(guidstg)
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem inserting into the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Adds the device to group gpindex and returns True only when a row was inserted. Errors are
    ''' passed to SWF.WriteToFile, together with the device, instead of being shown in a message
    ''' box.
    ''' </summary>
    Public Function InsertRecordGroupMember(ByVal devicestg As String, ByVal gpindex As Integer) As Boolean

        With Form1

            Dim RS_QUERY As String
            InsertRecordGroupMember = False

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Try

                    RS_QUERY = "Query Not Set"
                    RS_QUERY = "INSERT INTO dbo.CYVATRAGroupMembers (PagerID,GPSQLID) " &
                            "VALUES('" & CheckTextDelimiterSQL(devicestg) & "'," & gpindex & ")"
                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If RecordsAffected > 0 Then
                        AL.AddAuditLog("Inserted into User [" & devicestg & "] [" & gpindex & "]")
                        InsertRecordGroupMember = True
                    End If

                Catch ex As Exception
                    SWF.WriteToFile("Unable to add to Group Members " & devicestg & " BAD" & ex.Message)
                End Try

            End If

        End With

    End Function

    ''' <summary>
    ''' Adds the device to the current group GPSQLID. A Nothing device does nothing, and an empty
    ''' device or a GPSQLID of -1 shows a message and stops. After an insert, it looks up the group
    ''' name for the audit entry and sends a membership update followed by a group update. Example:
    ''' GPSQLID 17 sends MDSE|UPDATE|MEMBERSHIP|17, then MDSE|UPDATE|GROUP|17 after converting 17 to
    ''' its GPUID and back.
    ''' </summary>
    Public Sub InsertRecordUserName(ByVal devicestg As String)

        With Form1

            Dim RS_QUERY As String

            If Not IsNothing(devicestg) Then
                If MasterCon.State = 0 Then ConnectDB()

                If MasterCon.State = 1 Then

                    Try

                        Dim usernamestg As String
                        Dim groupnamestg As String

                        ' The name is looked up first and is used in both messages and in the
                        ' audit entry.
                        usernamestg = GetUserfromDevice(devicestg)

                        If devicestg = "" Then
                            MsgBox("There is no device for user -> [" & usernamestg & "]")
                            Exit Sub
                        End If

                        If GPSQLID = -1 Then
                            MsgBox("Select a group before adding a user device. [" & usernamestg & "]")
                            Exit Sub
                        End If

                        RS_QUERY = "Query Not Set"

                        RS_QUERY = "INSERT INTO dbo.MDSGROUPMEMBERS (GPSQLID,PagerID) " &
                       "VALUES(" & GPSQLID & ",'" & CheckTextDelimiterSQL(devicestg) & "')"


                        MasterCon.Execute(RS_QUERY, RecordsAffected)

                        If RecordsAffected > 0 Then

                            groupnamestg = GetGroupNamefromGPSQLID(GPSQLID)
                            AL.AddAuditLog("Inserted into GroupMembers [" & groupnamestg & "] [" & usernamestg & "]   [" & devicestg & "]")
                            SendUpdateMembership(GPSQLID)
                            SendUpdateGroupGPUID(GetGPUIDfromGPSQLID(GPSQLID))

                        End If

                    Catch ex As Exception
                        MsgBox("there was a problem inserting into the dataset" & vbCrLf & vbCrLf & ex.Message)
                    End Try

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Deletes every membership row for the device across all groups, and skips an empty device.
    ''' The audit entry records success when at least one row was deleted. Otherwise it records a
    ''' FAILED entry, which also covers a device that was in no group.
    ''' </summary>
    Public Sub DeleteALLMemberGMDevice(ByVal devicestg As String)

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                If devicestg <> "" Then
                    Try

                        Dim RS_QUERY As String
                        RS_QUERY = "DELETE FROM dbo.MDSGROUPMEMBERS WHERE (PagerID = '" & CheckTextDelimiterSQL(devicestg) & "')"
                        MasterCon.Execute(RS_QUERY, RecordsAffected)

                        If RecordsAffected > 0 Then
                            AL.AddAuditLog("Deleted from ALL GroupMembers for device [" & devicestg & "]")
                        Else
                            AL.AddAuditLog("Deleted FAILED for GroupMembers ALL Devices [" & devicestg & "]")
                        End If

                    Catch ex As Exception
                        MsgBox("there was a problem inserting into the dataset" & vbCrLf & vbCrLf & ex.Message)
                    End Try

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Deletes one membership, found from the device and gpindex through GetGMSQLIDfromUser, by its
    ''' GPMSQLID. An empty device or a missing membership shows a message and stops. On success, the
    ''' audit entry names the current GPSQLID group, and a membership update is sent for GPSQLID.
    ''' </summary>
    Public Sub DeleteMemberUserDevice(ByVal devicestg As String, ByVal namestg As String, ByVal gpindex As Integer)

        With Form1

            If MasterCon.State = 0 Then ConnectDB()

            If MasterCon.State = 1 Then

                Dim gmsqlid As Integer

                If devicestg <> "" Then
                    gmsqlid = GetGMSQLIDfromUser(devicestg, gpindex)
                Else
                    MsgBox("There is no SQL UID entry in the User table for -> [" & devicestg & "]")
                    Exit Sub
                End If

                If gmsqlid = -1 Then
                    MsgBox("There is no entry in the GroupMembers table for user -> [" & devicestg & "]")
                    Exit Sub
                End If

                Try

                    Dim RS_QUERY = "DELETE FROM dbo.MDSGROUPMEMBERS WHERE (GPMSQLID = " & gmsqlid & ")"
                    MasterCon.Execute(RS_QUERY, RecordsAffected)

                    If RecordsAffected > 0 Then
                        AL.AddAuditLog("Deleted from GroupMembers [" & GetGroupNamefromGPSQLID(GPSQLID) & "] [" & namestg & "]   [" & devicestg & "]")
                        SendUpdateMembership(GPSQLID)
                    End If

                Catch ex As Exception
                    MsgBox("there was a problem inserting into the dataset" & vbCrLf & vbCrLf & ex.Message)
                End Try

            End If

        End With

    End Sub

    ''' <summary>
    ''' Opens the shared connection from ProviderStg, DataSourceStg, InitialCatalogStg and
    ''' SecurityStg when it is closed. It returns True if the connection was already open or now
    ''' opens, and False with an audit entry on failure. Callers then test State again rather than
    ''' using this return value.
    ''' </summary>
    Public Function ConnectDB() As Boolean

        With Form1

            If MasterCon.State = 0 Then

                Try

                    MasterCon.Provider = ProviderStg
                    MasterCon.Properties("Data Source").Value = DataSourceStg
                    MasterCon.Properties("Initial Catalog").Value = InitialCatalogStg
                    MasterCon.Properties("Integrated Security").Value = SecurityStg
                    ' ConnectStg is captured before Open and again after it, so it ends up holding
                    ' the string as the open connection reports it.
                    ConnectStg = MasterCon.ConnectionString & vbCrLf & vbCrLf
                    MasterCon.Open()
                    ConnectDB = True
                    AL.AddAuditLog("Opened database connection")
                    ConnectStg = MasterCon.ConnectionString & vbCrLf & vbCrLf

                Catch ex As Exception
                    ConnectDB = False
                    AL.AddAuditLog("Failed to open database connection " & ex.Message)
                End Try

            Else
                ConnectDB = True
            End If

        End With

    End Function

    ''' <summary>
    ''' Returns the field's value as text, or an empty string for DBNull. DoMaintenaceGroupDisplay
    ''' uses it for the optional group columns.
    ''' </summary>
    Private Function CheckForNull(ByVal indata As ADODB.Recordset, ByVal instr As String) As String

        If IsDBNull(indata.Fields(instr).Value) Then
            CheckForNull = ""
        Else
            CheckForNull = indata.Fields(instr).Value
        End If

    End Function

End Class
