Imports System.Configuration
Imports System.Collections
Imports System.Collections.Specialized


Public Class AppSettingsIO

    Public Shared ReadOnly Property AppSettings() As _
    System.Collections.Specialized.NameValueCollection
        Get
            Return _AppSettings
        End Get
    End Property
    Private Shared _AppSettings As NameValueCollection

    Dim formmain As Form
    Public ConnectionString As String
    Public AL As New Logging


    ''' <summary>
    ''' Copies each recognized appSettings entry into shared fields of ADOGroups and MTELTCP, after
    ''' logging its key and value. Keys not named in the Select Case are logged and otherwise
    ''' ignored. Port values stay strings here and are converted with CInt only when a connection is
    ''' attempted.
    ''' </summary>
    Sub ReadAllSettings()
        ' Get the AppSettings section.
        Dim configSettings As System.Collections.Specialized.NameValueCollection

        Try
            configSettings = System.Configuration.ConfigurationManager.AppSettings

            ' Get the AppSettings section elements.
            If configSettings.Count = 0 Then
                AL.AddAuditLog("AppSettings is empty.")
                Exit Try
            End If
            For Each key As String In configSettings.AllKeys

                AL.AddAuditLog("Key: " & key & "Value: " & configSettings(key))

                Select Case key
                    Case "Provider" : ADOGroups.ProviderStg = configSettings(key)

                        'Connect and/or Settings
                    Case "Data Source" : ADOGroups.DataSourceStg = configSettings(key)
                    Case "Initial Catalog" : ADOGroups.InitialCatalogStg = configSettings(key)
                    Case "Integrated Security" : ADOGroups.SecurityStg = configSettings(key)

                    ' RegionType and GroupType hold comma-separated lists, which are split into
                    ' separate entries instead of being stored as one string.
                    Case "RegionType" : GetRegionType(configSettings(key))
                    Case "PageDirectIP_1" : MTELTCP.IPStg1 = configSettings(key)
                    Case "PageDirectPort_1" : MTELTCP.PortStg1 = configSettings(key)
                    Case "PageDirectIP_2" : MTELTCP.IPStg2 = configSettings(key)
                    Case "PageDirectPort_2" : MTELTCP.PortStg2 = configSettings(key)
                    Case "PageDirectIP_3" : MTELTCP.IPStg3 = configSettings(key)
                    Case "PageDirectPort_3" : MTELTCP.PortStg3 = configSettings(key)
                    Case "DebugGTEJKUFHOPODSW" : ADOGroups.Debug = configSettings(key)
                    Case "GroupType" : GetGroupType(configSettings(key))

                End Select

            Next key

        Catch e As ConfigurationErrorsException
            ' Only ConfigurationErrorsException is caught; entries applied before the failure keep
            ' their new values.
            AL.AddAuditLog("Error reading app settings" & vbNewLine &
                        e.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Splits on commas and appends each piece to ADOGroups.GroupTypeList. For "A,B,C", the first
    ''' pass adds "A" and leaves "B,C", the second adds "B", and the third finds no comma, adds "C"
    ''' and returns. Pieces are not trimmed, so "A, B" stores " B".
    ''' </summary>
    Private Sub GetGroupType(sourcestg As String)
        Dim ZL As Integer = 1
        Dim CommaLoc As Integer
        Dim RemoveStg As String
        Do
            CommaLoc = InStr(sourcestg, ",")
            If CommaLoc > 0 Then
                RemoveStg = Mid(sourcestg, 1, CommaLoc - 1)
                ADOGroups.GroupTypeList.Add(RemoveStg)
                sourcestg = Microsoft.VisualBasic.Right(sourcestg, Len(sourcestg) - CommaLoc)
            ElseIf sourcestg = "" Then
                Exit Do
            Else
                ADOGroups.GroupTypeList.Add(sourcestg)
                Exit Sub
            End If
            ' ZL counts comma splits. After 20 of them the loop stops, so at most 20 entries are
            ' stored and anything after the twentieth comma is dropped.
            ZL = ZL + 1
        Loop While ZL <= 20


    End Sub
    ''' <summary>
    ''' Uses the same splitting rules and 20-entry limit as GetGroupType, but fills
    ''' ADOGroups.RegionTypeList.
    ''' </summary>
    Private Sub GetRegionType(sourcestg As String)
        Dim ZL As Integer = 1
        Dim CommaLoc As Integer
        Dim RemoveStg As String
        Do
            CommaLoc = InStr(sourcestg, ",")
            If CommaLoc > 0 Then
                RemoveStg = Mid(sourcestg, 1, CommaLoc - 1)
                ADOGroups.RegionTypeList.Add(RemoveStg)
                sourcestg = Microsoft.VisualBasic.Right(sourcestg, Len(sourcestg) - CommaLoc)
            ElseIf sourcestg = "" Then
                Exit Do
            Else
                ADOGroups.RegionTypeList.Add(sourcestg)
                Exit Sub
            End If
            ZL = ZL + 1
        Loop While ZL <= 20


    End Sub
End Class
