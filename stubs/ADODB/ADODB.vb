' Stand-in for Microsoft's ADODB COM library (ActiveX Data Objects), which cannot be had without
' COM. It holds only the members that SyneVia calls and hands every statement on to PostgreSQL
' through Npgsql: Data Source is the host (or socket folder), Initial Catalog the database,
' Integrated Security logs in as the OS user without a password, and dbo is the default schema.
Imports System.Data
Imports Npgsql

Public Enum CursorTypeEnum
    adOpenDynamic = 2
    adOpenStatic = 3
End Enum

Public Enum LockTypeEnum
    adLockReadOnly = 1
    adLockOptimistic = 3
End Enum

Public Enum DataTypeEnum
    adVarWChar = 202
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = 1
End Enum

Public Class [Property]
    Public Property Value As Object
End Class

Public Class Connection
    Private ReadOnly Settings As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)
    Friend Db As NpgsqlConnection

    Public Property Provider As String

    Public ReadOnly Property Properties(name As String) As [Property]
        Get
            If Not Settings.ContainsKey(name) Then Settings(name) = New [Property]
            Return Settings(name)
        End Get
    End Property

    Public ReadOnly Property ConnectionString As String
        Get
            Dim text As String = "Provider=" & Provider
            For Each setting In Settings
                text &= ";" & setting.Key & "=" & CStr(setting.Value.Value)
            Next
            Return text
        End Get
    End Property

    ''' <summary>ADO's ObjectStateEnum: 0 closed, 1 open.</summary>
    Public ReadOnly Property State As Integer
        Get
            If Db IsNot Nothing AndAlso Db.State = ConnectionState.Open Then Return 1
            Return 0
        End Get
    End Property

    Public Sub Open()
        ' Provider is only echoed in ConnectionString and never chooses a driver here, unlike ADO,
        ' where it selects the OLE DB provider.
        Dim builder As New NpgsqlConnectionStringBuilder With {
            .Host = CStr(Properties("Data Source").Value),
            .Database = CStr(Properties("Initial Catalog").Value),
            .SearchPath = "dbo,public"}
        If CStr(Properties("Integrated Security").Value) <> "" Then builder.Username = Environment.UserName
        Db = New NpgsqlConnection(builder.ConnectionString)
        Db.Open()
    End Sub

    Public Sub Close()
        Db.Close()
    End Sub

    Public Sub Execute(sql As String, ByRef RecordsAffected As Integer)
        Using cmd As New NpgsqlCommand(sql, Db)
            RecordsAffected = cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class Field
    Public Property Value As Object
End Class

''' <summary>Reads all its rows into memory, so every cursor type can count and move back.</summary>
Public Class Recordset
    Private ReadOnly Names As New List(Of String)
    Private ReadOnly Rows As New List(Of Object())
    Private Position As Integer

    Public Sub Open(Source As Object, Optional ActiveConnection As Connection = Nothing,
                    Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenDynamic,
                    Optional LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly)
        Dim cmd As NpgsqlCommand
        If TypeOf Source Is Command Then
            cmd = DirectCast(Source, Command).Prepare()
        Else
            cmd = New NpgsqlCommand(CStr(Source), ActiveConnection.Db)
        End If
        Names.Clear()
        Rows.Clear()
        Position = 0
        Using cmd
            Using reader = cmd.ExecuteReader()
                For i = 0 To reader.FieldCount - 1
                    Names.Add(reader.GetName(i))
                Next
                While reader.Read()
                    Dim row(reader.FieldCount - 1) As Object
                    reader.GetValues(row)
                    Rows.Add(row)
                End While
            End Using
        End Using
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return Position >= Rows.Count
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    ''' <summary>Names match in any case, since PostgreSQL folds unquoted names to lower case.</summary>
    Public ReadOnly Property Fields(name As String) As Field
        Get
            Dim index = Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If index < 0 Then Throw New ArgumentException("Item cannot be found in the collection: " & name)
            ' A field read at EOF fails with a list index error here, whereas ADO raises its own
            ' BOF or EOF error.
            Return New Field With {.Value = Rows(Position)(index)}
        End Get
    End Property

    Public Sub MoveFirst()
        Position = 0
    End Sub

    Public Sub MoveNext()
        Position += 1
    End Sub

    Public Sub MovePrevious()
        ' BOF is not tracked, so moving back past the first row leaves Position at -1 with EOF
        ' False. ADO sets BOF instead.
        Position -= 1
    End Sub

    Public Sub Close()
        Rows.Clear()
    End Sub
End Class

Public Class Parameter
    Public Property Value As Object
End Class

Public Class Parameters
    Inherits List(Of Parameter)

    Public Sub Append(item As Parameter)
        Add(item)
    End Sub
End Class

Public Class Command
    Public Property ActiveConnection As Connection
    Public Property CommandText As String
    Public ReadOnly Property Parameters As New Parameters

    Public Function CreateParameter(Name As String, Type As DataTypeEnum, Direction As ParameterDirectionEnum,
                                    Size As Integer, Value As Object) As Parameter
        ' Only Value is kept. Name, type, direction and size are ignored, unlike ADO's
        ' CreateParameter, which stores them.
        Return New Parameter With {.Value = Value}
    End Function

    ''' <summary>Binds the ? markers in order as PostgreSQL's $1, $2, ...</summary>
    Friend Function Prepare() As NpgsqlCommand
        Dim parts = CommandText.Split("?"c)
        Dim sql = parts(0)
        For i = 1 To parts.Length - 1
            sql &= "$" & i & parts(i)
        Next
        Dim cmd As New NpgsqlCommand(sql, ActiveConnection.Db)
        For Each item In Parameters
            cmd.Parameters.Add(New NpgsqlParameter With {.Value = item.Value})
        Next
        Return cmd
    End Function

    Public Sub Execute(ByRef RecordsAffected As Integer)
        Using cmd = Prepare()
            RecordsAffected = cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
