''' <summary>Printing all groups, the audit, and the sync routines of Form1.GV.</summary>
Public Class PrintAuditSyncTests
    <Fact>
    Public Sub PrintAllGroups_WritesEveryGroupWithItsMembersToTheLogFile()
        Run(Sub()
                AddGroupsAndUsers()
                LoginTests.LogIn()
                GroupMembershipTests.FindAlphaFire()
                ' LogWrittenBy returns the text the log file gained while the action ran.
                Dim logged = LogWrittenBy(Sub() Press(Form.btnGetAllGroups))
                Assert.Equal({"1001        Ann Smith", "1002        Bob Jones"}, Form.lbGDevice.Items.Cast(Of String)())
                ' Each member line repeats the group's tab-separated fields, then the member name
                ' and the device with a leading apostrophe. Lines of one group are separated by
                ' CRLF.
                Dim alpha = "Alpha Fire" & vbTab & "G-100" & vbTab & "0000100" & vbTab & "North" & vbTab & "Fire" & vbTab
                Assert.Contains(alpha & "Ann Smith" & vbTab & "'1001" & vbCrLf & alpha & "Bob Jones" & vbTab & "'1002", logged)
                ' A group without members still gets one line, ending "No members".
                Assert.Contains("Bravo Rescue" & vbTab & "G-200" & vbTab & "0000200" & vbTab & "South" & vbTab & "Rescue" & vbTab & "No members", logged)
            End Sub)
    End Sub

    <Fact>
    Public Sub Audit_ShowsTimeAndUserOnTheTabAndTheTextInTheLogFile()
        Run(Sub()
                Dim logged = LogWrittenBy(AddressOf LoginTests.LogIn)
                ' The tab shows two space-free tokens for the time, then the operator and the
                ' text, separated by tabs and ending in CRLF. The log file holds the text.
                Assert.Matches("^\S+ \S+\tAnn Operator\tFound Valid user Ann Operator\r\n", Form.txbAudit.Text)
                Assert.Contains("Found Valid user Ann Operator" & Environment.NewLine, logged)
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateUser_CopiesMtelOwnerNamesIntoUserDescriptions()
        Run(Sub()
                AddGroupsAndUsers()
                ' Devices 1002 and 1003 match users and take the owner names, even with a NULL
                ' region. Device 9999 matches no user, so it is neither written nor logged.
                Sql("INSERT INTO dbo.CYVATRAUserMTEL (CNumber, Owner, Region) VALUES ('1002', 'Bob Jones-Smith', 'Region 2'), ('1003', 'Cat Brown-Lee', NULL), ('9999', 'Nobody', 'Region 1')")
                Dim logged = LogWrittenBy(AddressOf Form.GV.UpdateUser)
                Assert.Equal({"Ann Smith", "Bob Jones-Smith", "Cat Brown-Lee"}, Column("SELECT Description FROM dbo.CYVATRAUser ORDER BY PagerID", "Description"))
                Assert.Contains("Updated name to Bob Jones-Smith", logged)
                Assert.DoesNotContain("Nobody", logged)
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateGuid_AddsMtelDevicesToTheGroupOfTheirAliasOnceEach()
        Run(Sub()
                AddGroupsAndUsers()
                Sql("INSERT INTO dbo.CYVATRAGroupMTEL (Pager_Alias, PagerID) VALUES ('100', '1003'), ('100', '1001'), ('555', '1002'), ('200', '1002')")
                ' A second run must add nothing. Alias 100 lands in group 1 and 200 in group 2,
                ' 1001 and 1002 already in group 1 are not duplicated, and alias 555 is skipped
                ' without a message.
                Form.GV.UpdateGUID()
                Form.GV.UpdateGUID()
                Assert.Equal({"1 1001", "1 1002", "1 1003", "2 1002"}, Column("SELECT GPSQLID || ' ' || PagerID AS v FROM dbo.CYVATRAGroupMembers ORDER BY 1", "v"))
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub GetAllGroupsGuid_OpensTheVodaGuidTableIntoTheCallersRecordset()
        Run(Sub()
                Sql("INSERT INTO dbo.CYVATRAGroupVodaGUID (GPUID, GroupName) VALUES ('V-1', 'Alpha Fire')")
                Dim rows As New ADODB.Recordset
                ' The caller's recordset is opened in place, and a RecordCount of 1 confirms it
                ' holds the single inserted row.
                Form.GV.GetAllGroupsGUID(rows)
                Assert.Equal("V-1", rows.Fields("GPUID").Value)
                Assert.Equal(1, rows.RecordCount)
            End Sub)
    End Sub
End Class
