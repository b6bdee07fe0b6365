' Replaces part of the maker's in-house framework, which cannot be had: district records and other server look-ups.
Imports Newtonsoft.Json.Linq

Namespace TELTANORSystem.TELTANORNetBase
    ''' <summary>A district (GET /svc/district/di/yy).</summary>
    Public Class DistrictRecord
        Public Property DiNo As String
        Public Property Name As String

        ''' <summary>"01 - Name" for the caption.</summary>
        Public Shared Function DisplayDistrict(district As String, year As String) As String
            Dim rec = GlobalServerCalls.GetDistrictRecord(district, year)
            Return rec.DiNo & " - " & rec.Name
        End Function
    End Class

    ''' <summary>The district/year purchasing settings (GET /svc/diyrpoxd/di/yy).</summary>
    Public Class DIYRPOXDRecord
        Public Property QueueMangErrorType As String
        Public Property WarningMessage As String
        Public Property ToggleYearsEnabled As Boolean
    End Class

    Public Class GlobalServerCalls
        Public Shared Function GetDistrictRecord(district As String, year As String) As DistrictRecord
            Return GetSvc(Of DistrictRecord)("/district/" & district & "/" & year)
        End Function

        ''' <summary>Read over the framework service; the socket is not needed for it here.</summary>
        Public Shared Function GetDIYRPOXDRecord(district As String, year As String, socket As TELTANORSocketProxy) As DIYRPOXDRecord
            Return GetSvc(Of DIYRPOXDRecord)("/diyrpoxd/" & district & "/" & year)
        End Function

        ''' <summary>A user has one profile in this stand-in, so there is never another to switch to.</summary>
        Public Shared Function CanSwitchProfile(socket As TELTANORSocketProxy, profile As Integer) As Boolean
            Return False
        End Function

        ''' <summary>The framework's menu tree is not part of this stand-in: there are no tree nodes to load.</summary>
        Public Shared Sub CallForTreeNodes()
        End Sub

        Public Shared Function PositionExists(district As String, year As String, positionNo As String) As Boolean
            Return GetSvc(Of JObject)("/positions/" & district & "/" & year & "/" & positionNo).Value(Of Boolean)("Exists")
        End Function
    End Class

    Public Class CoreRoutines
        Public Shared Sub SetupFormCaption(form As Form, appName As String, district As String)
            form.Text = appName & " - " & district
        End Sub

        ''' <summary>The value cut or padded with padChar to exactly length characters; padded on the right when padRight is True.</summary>
        Public Shared Function GetFixedLengthString(value As String, length As Integer, padChar As Char, padRight As Boolean) As String
            value = If(value, "")
            If value.Length > length Then Return value.Substring(0, length)
            Return If(padRight, value.PadRight(length, padChar), value.PadLeft(length, padChar))
        End Function
    End Class

    ''' <summary>
    ''' Opens a request in the HR requisition program. That program is not rebuilt: this stand-in records the request
    ''' it was asked to open (a line in HRRequisitionRequests.txt in the user's data folder) and tells the user.
    ''' </summary>
    Public Class HRRequisitionWrapper
        Private ReadOnly _sessionId As String
        Private ReadOnly _port As Integer

        Public Sub New(sessionId As String, port As Integer)
            _sessionId = sessionId : _port = port
        End Sub

        Public Sub StartHRReq(mode As String, year As String, district As String, reqNo As String)
            Dim line = String.Join(vbTab, Now.ToString("yyyy-MM-dd HH:mm:ss"), mode, year, district, reqNo, _sessionId, _port.ToString())
            Directory.CreateDirectory(TELTANORGlobal.TELTANORPathDataQCCUser)
            File.AppendAllText(Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "HRRequisitionRequests.txt"), line & Environment.NewLine)
            Dim frm As New Form With {.Text = TELTANORGlobal.ApplicationFriendlyName, .Width = 380, .Height = 130, .StartPosition = FormStartPosition.CenterScreen}
            frm.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                .Text = "The HR requisition program is not available here." & vbCrLf & "Request " & reqNo & " (district " & district & ", year " & year & ") was recorded for it."})
            frm.Show()
        End Sub
    End Class
End Namespace
