' Replaces part of the maker's in-house framework, which cannot be had: security, user settings and master files from the server.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace TELTANORSystem.TELTANORNetBase
    Public Class QSSXDSProxy
        Private Shared ReadOnly _securityRequests As New List(Of String)
        Private Shared ReadOnly _pendingSettings As New List(Of String())
        Private Shared ReadOnly _mfRequests As New List(Of String)
        Private Shared ReadOnly _mfData As New Dictionary(Of String, List(Of JObject))

#Region "Security"
        ''' <summary>Queues the security of a module for the next SecurityRetrieveForModule.</summary>
        Public Shared Sub SecurityRequestForModule(moduleName As String, subModule As String)
            _securityRequests.Add(moduleName & "/" & subModule)
        End Sub

        ''' <summary>
        ''' Loads the security records of every queued module (GET /svc/security/di/user/module/submodule) into UserSecurityManager.
        ''' The two flags have no meaning here. A server that cannot be reached leaves the user without security records.
        ''' </summary>
        Public Shared Sub SecurityRetrieveForModule(moduleName As String, subModule As String, flag1 As Boolean, flag2 As Boolean)
            For Each request In _securityRequests
                Try
                    Dim records = GetSvc(Of JObject)("/security/" & TELTANORClass.UserDiNo & "/" & TELTANORClass.UserXrefNo & "/" & request)
                    For Each p In records.Properties()
                        UserSecurityManager.Records(p.Name) = CType(p.Value, JObject)
                    Next
                Catch ex As Net.WebException
                End Try
            Next
            _securityRequests.Clear()
        End Sub
#End Region

#Region "Settings"
        ''' <summary>The user's settings file: section -> key -> value.</summary>
        Friend Shared ReadOnly Property SettingsFile As String
            Get
                Return Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "UserSettings.json")
            End Get
        End Property

        Friend Shared Function ReadSettings() As Dictionary(Of String, Dictionary(Of String, String))
            If Not File.Exists(SettingsFile) Then Return New Dictionary(Of String, Dictionary(Of String, String))
            Return JsonConvert.DeserializeObject(Of Dictionary(Of String, Dictionary(Of String, String)))(File.ReadAllText(SettingsFile))
        End Function

        Friend Shared Sub WriteSettings(settings As Dictionary(Of String, Dictionary(Of String, String)))
            Directory.CreateDirectory(TELTANORGlobal.TELTANORPathDataQCCUser)
            File.WriteAllText(SettingsFile, JsonConvert.SerializeObject(settings, Formatting.Indented))
        End Sub

        ''' <summary>Queues one setting; ("", "", "", "True", False) queues the removal of every setting.</summary>
        Public Shared Sub AddSettingsUpdate(section As String, key As String, value As String, name As String, flag As Boolean)
            _pendingSettings.Add({section, key, value, name})
        End Sub

        ''' <summary>Writes the queued settings to the settings file.</summary>
        Public Shared Sub UpdateSettings()
            If _pendingSettings.Count = 0 Then Return
            Dim settings = ReadSettings()
            For Each u In _pendingSettings
                If u(0) = "" AndAlso u(1) = "" AndAlso u(3) = CStr(True) Then
                    settings.Clear()
                Else
                    If Not settings.ContainsKey(u(0)) Then settings(u(0)) = New Dictionary(Of String, String)
                    settings(u(0))(u(1)) = u(2)
                End If
            Next
            _pendingSettings.Clear()
            WriteSettings(settings)
        End Sub

        Public Shared Function SettingValue(section As String, key As String, defaultValue As String) As String
            Dim settings = ReadSettings()
            If settings.ContainsKey(section) AndAlso settings(section).ContainsKey(key) Then Return settings(section)(key)
            Return defaultValue
        End Function
#End Region

#Region "Master files"
        ''' <summary>Queues a master file (e.g. "GLDSYS.M_PO_TYPE") for GetRequestedMF.</summary>
        Public Shared Sub ADDMF(masterFile As String, options As String)
            _mfRequests.Add(masterFile)
        End Sub

        ''' <summary>Fetches the queued master files of the user's district (GET /svc/mf/name/di), then raises DoneGettingMF on the registered callback.</summary>
        Public Shared Sub GetRequestedMF()
            For Each name In _mfRequests
                Try
                    _mfData(name) = GetSvc(Of List(Of JObject))("/mf/" & name & "/" & TELTANORClass.UserDiNo)
                Catch ex As Net.WebException
                    _mfData(name) = New List(Of JObject)
                End Try
            Next
            _mfRequests.Clear()
            If TELTANORGlobal.XDSCallBack IsNot Nothing Then TELTANORGlobal.XDSCallBack.OnDoneGettingMF()
        End Sub

        ''' <summary>Puts the fetched records of a master file into dict, keyed by keyField. The display options have no meaning here.</summary>
        Public Shared Sub SetupMF(masterFile As String, requestId As String, dict As Dictionary(Of String, Object), keyField As String,
                                  o1 As String, o2 As String, o3 As String, o4 As String, o5 As String,
                                  o6 As String, o7 As String, o8 As String, o9 As String, o10 As String)
            If Not _mfData.ContainsKey(masterFile) Then Return
            For Each rec In _mfData(masterFile)
                dict(CStr(rec(keyField))) = rec
            Next
        End Sub

        ''' <summary>The records of dict as objects of the prototype's type, under the same keys.</summary>
        Public Shared Function ReturnMFAsObjectDictionary(dict As Dictionary(Of String, Object), prototype As Object, serverDataType As String) As Dictionary(Of String, Object)
            Dim result As New Dictionary(Of String, Object)
            For Each kv In dict
                result(kv.Key) = CType(kv.Value, JObject).ToObject(prototype.GetType())
            Next
            Return result
        End Function
#End Region
    End Class
End Namespace
