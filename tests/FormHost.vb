Imports System.Configuration
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a new STA thread of its own, so that it gets a new Form1 default instance,
''' against the database that tests/run.sh creates from db/schema.sql. Tables are emptied before
''' each test. Message boxes are closed as they open and their text is kept in Messages.
''' </summary>
Public Module FormHost
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Db As New ADODB.Connection

    Public ReadOnly Property Form As SyneVia.Form1
        Get
            Return SyneVia.My.MyProject.Forms.Form1
        End Get
    End Property

    Public Sub Run(body As Action, Optional show As Boolean = True)
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Dim watcher As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler watcher.Tick, AddressOf CloseMessageBoxes
                watcher.Start()
                Try
                    ResetState()
                    If show Then Form.Show()
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    Dim window = SyneVia.My.MyProject.Forms.m_Form1
                    If window IsNot Nothing AndAlso Not window.IsDisposed Then window.Close()
                    SyneVia.My.MyProject.Forms.Form1 = Nothing
                    watcher.Dispose()
                End Try
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps the window's messages and timers until the condition holds, at most 5 s.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(5)
        While Not condition() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(condition(), "timed out; messages: " & String.Join(" | ", Messages))
    End Sub

    ''' <summary>Brings the button's tab to the front, as an operator would, and clicks it.</summary>
    Public Sub Press(button As Button)
        ShowTab(button)
        button.PerformClick()
    End Sub

    Public Sub ShowTab(control As Control)
        While control IsNot Nothing
            If TypeOf control Is TabPage Then DirectCast(control.Parent, TabControl).SelectedTab = DirectCast(control, TabPage)
            control = control.Parent
        End While
    End Sub

    ''' <summary>Clicks a box or list, which have no PerformClick.</summary>
    Public Sub ClickOn(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Two groups, the first with two of the three users as members.</summary>
    Public Sub AddGroupsAndUsers()
        Sql("INSERT INTO dbo.CYVATRAGroup (GPUID, GPUID_Alias, GroupName, GroupType, Region, IsEnabled, CAD_Verified, Activation, Special_Information) VALUES " &
            "('G-100', '100', 'Alpha Fire', 'Fire', 'North', true, false, true, 'Gate code 1234'), " &
            "('G-200', '200', 'Bravo Rescue', 'Rescue', 'South', false, true, false, '')")
        Sql("INSERT INTO dbo.CYVATRAUser (PagerID, Description, Region, Network, Vehicle) VALUES " &
            "('1001', 'Ann Smith', 'North', 'Vodafone', NULL), ('1002', 'Bob Jones', 'South', 'Telstra', 'Truck 2'), " &
            "('1003', 'Cat Brown', 'North', 'Vodafone', NULL)")
        Sql("INSERT INTO dbo.CYVATRAGroupMembers (GPSQLID, PagerID) VALUES (1, '1001'), (1, '1002')")
    End Sub

    ''' <summary>Logs in with the PageDirect stand-in listening on server 1 and waits for the link.</summary>
    Public Function LogInConnected() As PageDirectServer
        Dim server As New PageDirectServer(ConfigurationManager.AppSettings("PageDirectPort_1"))
        LoginTests.LogIn()
        WaitFor(Function() Form.TCPMTEL.IsConnection())
        Return server
    End Function

    ''' <summary>What the action adds to the audit log file, which the program names c:\Logs\CYVATRAEditorAudit.log.</summary>
    Public Function LogWrittenBy(action As Action) As String
        Const file = "c:\Logs\CYVATRAEditorAudit.log"
        Dim before = IO.File.ReadAllText(file).Length
        action()
        Return IO.File.ReadAllText(file).Substring(before)
    End Function

    Public Function Sql(text As String) As Integer
        Dim count As Integer
        If Db.State = 0 Then
            For Each key In {"Data Source", "Initial Catalog", "Integrated Security"}
                Db.Properties(key).Value = ConfigurationManager.AppSettings(key)
            Next
            Db.Open()
        End If
        Db.Execute(text, count)
        Return count
    End Function

    Public Function Query(text As String) As ADODB.Recordset
        Sql("SELECT 1")
        Dim rows As New ADODB.Recordset
        rows.Open(text, Db)
        Return rows
    End Function

    Public Function Value(text As String, column As String) As Object
        Return Query(text).Fields(column).Value
    End Function

    Public Function Column(text As String, name As String) As List(Of String)
        Dim result As New List(Of String)
        Dim rows = Query(text)
        While Not rows.EOF
            result.Add(CStr(rows.Fields(name).Value))
            rows.MoveNext()
        End While
        Return result
    End Function

    Private Sub ResetState()
        Messages.Clear()
        Sql("TRUNCATE dbo.CYVATRAAccounts, dbo.CYVATRAGroup, dbo.CYVATRAGroupMembers, dbo.CYVATRAUser, " &
            "dbo.CYVATRANetwork, dbo.CYVATRAClient, dbo.CYVATRAUserMTEL, dbo.CYVATRAGroupMTEL, " &
            "dbo.CYVATRAGroupVodaGUID RESTART IDENTITY")
        Sql("INSERT INTO dbo.CYVATRANetwork VALUES ('Vodafone'), ('Telstra')")
        If SyneVia.ADOGroups.MasterCon.State = 1 Then SyneVia.ADOGroups.MasterCon.Close()
        SyneVia.ADOGroups.RegionTypeList.Clear()
        SyneVia.ADOGroups.GroupTypeList.Clear()
        SyneVia.Psswrd.LoggedIn = False
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            box.Close()
        Next
    End Sub
End Module
