''' <summary>
''' Synchronises user and group-membership tables in a SQL Server database through ADO, sharing one
''' connection held in MasterCon. Each public routine first makes sure the connection is open: when
''' its State is closed it calls ConnectDBLocal, which builds the connection from four Shared
''' setting strings that ReadAllSettings loads from the application's appSettings. UpdateUser copies
''' each staging row's Owner into the matching user's Description, UpdateGUID adds missing group
''' memberships through ADOGroups, and GetAllGroupsGUID opens a caller's recordset on a group table.
''' Per-row outcomes go to the log file through FileSysM, while query and connection failures raise
''' a message box.
''' </summary>
Public Class ValidationLogic
    Public MasterCon As New ADODB.Connection
    Public AdoGroups2 As New ADOGroups
    Public Apps_IO As New AppSettingsIO
    Public SWP As New FileSysM
    ''' <summary>
    ''' Filled by reference by Command.Execute in UpdateUser with the number of rows the UPDATE
    ''' changed.
    ''' </summary>
    Dim RecordsAffected As Integer
    Dim ConnectStg As String
    Dim Mainform As Form
    ''' <summary>
    ''' Shared, so values read by any instance's ReadAllSettings are seen by every instance and by
    ''' ConnectDBLocal.
    ''' </summary>
    Public Shared ProviderStg, DataSourceStg, InitialCatalogStg, SecurityStg As String
    Public AL As New Logging
    ''' <summary>
    ''' UpdateGUID declares locals with these same names, so it leaves these fields unchanged.
    ''' </summary>
    Public rsdataGroup As New ADODB.Recordset
    Public rsdataGroupGUID As New ADODB.Recordset
    'Open connection to SQL database and populate name and description fields
    Public Sub UpdateUser()
        Dim rsdataUser As New ADODB.Recordset
        'CHECK IF SQL CONNECTION IS OPEN
        ReadAllSettings()
        ' ADO State 0 is closed and 1 is open; opening an already open connection raises an error,
        ' so the connect happens only from the closed state.
        If MasterCon.State = 0 Then
            ConnectDBLocal()
        Else

        End If

        ' If ConnectDBLocal failed the State is still 0, and the routine ends quietly after the
        ' message box shown there.
        If MasterCon.State = 1 Then
            Dim SqlQuery As String = "Query Not Set"
            'loading the recordset
            Try
                rsdataUser = New ADODB.Recordset
                SqlQuery = "Select * FROM dbo.CYVATRAUserMTEL ORDER BY CNumber ASC"
                rsdataUser.Open(SqlQuery, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                Exit Sub
            End Try
            While rsdataUser.EOF = False
                If rsdataUser.Fields("CNumber").Value <> "" Then
                    ' A failure on one row is written to the log file and the loop goes on to the next row.
                    Try
                        SqlQuery = "UPDATE dbo.CYVATRAUser SET Description = ? WHERE (PagerID = ?)"
                        Dim UpdateCmd As New ADODB.Command
                        UpdateCmd.ActiveConnection = MasterCon
                        UpdateCmd.CommandText = SqlQuery
                        ' Appending "" lets a null field be treated as text, and the size is the
                        ' length plus one, so an Owner of "Smith" gives a parameter of size 6 and
                        ' an empty Owner gives size 1.
                        UpdateCmd.Parameters.Append(UpdateCmd.CreateParameter("Description", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(rsdataUser.Fields("Owner").Value & "") + 1, rsdataUser.Fields("Owner").Value & ""))
                        UpdateCmd.Parameters.Append(UpdateCmd.CreateParameter("PagerID", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(rsdataUser.Fields("CNumber").Value & "") + 1, rsdataUser.Fields("CNumber").Value & ""))
                        ' A count of 0 means no CYVATRAUser row has this PagerID; nothing is
                        ' logged in that case.
                        UpdateCmd.Execute(RecordsAffected)
                        If RecordsAffected > 0 Then
                            SWP.WriteToFile("Updated name to " & rsdataUser.Fields("Owner").Value)
                        End If
                    Catch ex As Exception
                        SWP.WriteToFile("FAILED to update name to " & rsdataUser.Fields("Owner").Value & " " & ex.Message)
                    End Try

                End If
                rsdataUser.MoveNext()
            End While
            rsdataUser.Close()
        Else

        End If
    End Sub
    Public Sub UpdateGUID()
        Dim rsdataGroupGUID, rsdataGroup As New ADODB.Recordset


        ReadAllSettings()
        'CHECK IF SQL CONNECTION IS OPEN
        If MasterCon.State = 0 Then
            ConnectDBLocal()
        Else

        End If
        If MasterCon.State = 1 Then
            Dim SqlQuery As String = "Query Not Set"
            'loading the recordset
            Try
                rsdataGroup = New ADODB.Recordset
                SqlQuery = "Select * FROM dbo.CYVATRAGroupMTEL ORDER BY Pager_Alias ASC"
                rsdataGroup.Open(SqlQuery, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                Exit Sub
            End Try
            While rsdataGroup.EOF = False
                If rsdataGroup.Fields("Pager_Alias").Value <> "" Then
                    Try
                        rsdataGroupGUID = New ADODB.Recordset
                        SqlQuery = "Select GPSQLID, GPUID_Alias FROM dbo.CYVATRAGroup WHERE(GPUID_Alias = ?)"
                        Dim GroupCmd As New ADODB.Command
                        GroupCmd.ActiveConnection = MasterCon
                        GroupCmd.CommandText = SqlQuery
                        ' The alias is passed as a parameter rather than joined into the SQL text;
                        ' its size follows the same length-plus-one rule as in UpdateUser.
                        GroupCmd.Parameters.Append(GroupCmd.CreateParameter("GPUID_Alias", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(rsdataGroup.Fields("Pager_Alias").Value & "") + 1, rsdataGroup.Fields("Pager_Alias").Value & ""))
                        ' No connection argument is given because the command already carries
                        ' MasterCon as its ActiveConnection.
                        rsdataGroupGUID.Open(GroupCmd, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                    Catch ex As Exception
                        MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                        ' Unlike the per-row handling in UpdateUser, a failed alias lookup closes
                        ' the outer recordset and ends the whole run.
                        rsdataGroup.Close()
                        Exit Sub
                    End Try
                    ' Only aliases that exist in CYVATRAGroup are handled; with duplicate aliases the
                    ' first row's GPSQLID is used.
                    If Not rsdataGroupGUID.EOF Then
                        AdoGroups2.GetGPSQLIDfromPagerAlias(rsdataGroup.Fields("Pager_Alias").Value)
                        Try
                            ' The membership is inserted only when the check reports it absent, so
                            ' running UpdateGUID again does not add the same PagerID and GPSQLID
                            ' pair twice.
                            If AdoGroups2.CheckPagerIDinGroupMember(rsdataGroup.Fields("PagerID").Value, rsdataGroupGUID.Fields("GPSQLID").Value) = False Then
                                AdoGroups2.InsertRecordGroupMember(rsdataGroup.Fields("PagerID").Value, rsdataGroupGUID.Fields("GPSQLID").Value)
                                SWP.WriteToFile("Inserted into Group table " & rsdataGroup.Fields("Pager_Alias").Value)
                            End If
                        Catch
                            ' Any error from the check or the insert is logged, and the loop
                            ' carries on with the next alias.
                            SWP.WriteToFile("FAILED to get from Group table " & rsdataGroup.Fields("Pager_Alias").Value)
                        End Try

                    End If
                    ' Runs whether or not the alias was found, so each lookup recordset is closed
                    ' before the next one is opened.
                    rsdataGroupGUID.Close()
                End If
                rsdataGroup.MoveNext()
            End While
            rsdataGroup.Close()
        Else

        End If
    End Sub
    ''' <summary>
    ''' Its only effect is opening MasterCon when it is closed. It does not call ReadAllSettings, so
    ''' it relies on an earlier call having filled the Shared connection settings.
    ''' </summary>
    Public Sub GSearchGroupGroupName(inputstg As String)
        'CHECK IF SQL CONNECTION IS OPEN
        If MasterCon.State = 0 Then
            ConnectDBLocal()
        Else

        End If
        Select Case MasterCon.State
            Case 0
            Case 1

        End Select
    End Sub
    ''' <summary>
    ''' The caller supplies a closed recordset. On success it is left open on MasterCon and the
    ''' caller must read and close it. On a connection or query failure it stays closed.
    ''' </summary>
    Public Sub GetAllGroupsGUID(rsdata As ADODB.Recordset)
        ReadAllSettings()
        'CHECK IF SQL CONNECTION IS OPEN
        If MasterCon.State = 0 Then
            ConnectDBLocal()
        Else

        End If

        If MasterCon.State = 1 Then
            Dim SqlQuery As String = "Query Not Set"
            'loading the recordset
            Try
                SqlQuery = "Select * FROM dbo.CYVATRAGroupVodaGUID"
                rsdata.Open(SqlQuery, MasterCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

            Catch ex As Exception
                MsgBox("there was a problem printing the dataset" & vbCrLf & vbCrLf & ex.Message)
                Exit Sub
            End Try
        Else

        End If


    End Sub
    ''' <summary>
    ''' Returns True once Open succeeds and False after showing the error. Callers here ignore the
    ''' result and test MasterCon.State instead.
    ''' </summary>
    Public Function ConnectDBLocal() As Boolean

        'DONT MESS WITH ANYTHING TO DO WITH CONNECTING TO THE SQL SERVER
        Try
            MasterCon.Provider = ProviderStg
            MasterCon.Properties("Data Source").Value = DataSourceStg
            MasterCon.Properties("Initial Catalog").Value = InitialCatalogStg
            MasterCon.Properties("Integrated Security").Value = SecurityStg
            ' Taken before Open so the error message can show the connection string that was
            ' attempted.
            ConnectStg = MasterCon.ConnectionString & vbCrLf & vbCrLf
            MasterCon.Open()
            ConnectDBLocal = True
            ConnectStg = MasterCon.ConnectionString & vbCrLf & vbCrLf

        Catch ex As Exception
            MsgBox("there was a problem opening the database" & vbCrLf & vbCrLf & vbCrLf & ConnectStg & vbCrLf & vbCrLf & vbCrLf & ex.Message)

            ConnectDBLocal = False
        End Try
        'this end block is ok and doesnt need to be looked at
    End Function
    Public Sub ReadAllSettings()

        Dim AppSettings As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationManager.AppSettings

        Try
            If AppSettings.Count = 0 Then
                AL.AddAuditLog("AppSettings is empty.")
            Else
                For Each key As String In AppSettings.AllKeys

                    ' Matching is case-insensitive, so a key such as "DbPassword" is logged as
                    ' "Key: DbPasswordValue: ********" with its value hidden.
                    If InStr(key, "ConnectionString", CompareMethod.Text) > 0 OrElse InStr(key, "Password", CompareMethod.Text) > 0 Then
                        AL.AddAuditLog("Key: " & key & "Value: ********")
                    Else
                        AL.AddAuditLog("Key: " & key & "Value: " & AppSettings(key))
                    End If
                    ' A key that is not present leaves its Shared value as it was, so a missing
                    ' setting keeps whatever an earlier call or the default supplied.
                    Select Case key
                        Case "Provider"
                            ProviderStg = AppSettings(key)

                        Case "Data Source"
                            DataSourceStg = AppSettings(key)

                        Case "Initial Catalog"
                            InitialCatalogStg = AppSettings(key)

                        Case "Integrated Security"
                            SecurityStg = AppSettings(key)

                        Case "ConnectionString"
                    End Select
                Next key
            End If
        Catch e As System.Configuration.ConfigurationErrorsException
            AL.AddAuditLog("Error reading app settings" & vbCrLf & e.Message)
        End Try
    End Sub

End Class
