' Replaces part of the maker's in-house framework, which cannot be had: the synchronous client of the HR Web API.
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

Namespace TELTANORNetRestClients
    ''' <summary>
    ''' HTTP with JSON against http://ServerHost:WebApiPort/api + the relative URL. Every call returns True on success;
    ''' on failure it returns False with the server's (or the connection's) message, and list calls give an empty list.
    ''' </summary>
    Public Class WebApiSyncCalls(Of T)
        ''' <summary>GET, or PUT when there is a body; the JSON reply is read into value.</summary>
        Private Shared Function Send(Of TValue)(relativeUrl As String, body As Object, ByRef value As TValue, ByRef errorMessage As String) As Boolean
            Dim url = "http://" & TELTANORSystem.TELTANORNetBase.TELTANORClass.ServerHost & ":" & TELTANORSystem.TELTANORNetBase.TELTANORClass.WebApiPort & "/api" & relativeUrl
            Try
                Using wc As New WebClient With {.Encoding = Encoding.UTF8}
                    If body Is Nothing Then
                        value = JsonConvert.DeserializeObject(Of TValue)(wc.DownloadString(url))
                    Else
                        wc.Headers(HttpRequestHeader.ContentType) = "application/json"
                        value = JsonConvert.DeserializeObject(Of TValue)(wc.UploadString(url, "PUT", JsonConvert.SerializeObject(body)))
                    End If
                End Using
                Return True
            Catch ex As WebException When ex.Response IsNot Nothing
                Using reader As New StreamReader(ex.Response.GetResponseStream())
                    errorMessage = reader.ReadToEnd()
                End Using
                Try
                    errorMessage = JsonConvert.DeserializeObject(Of String)(errorMessage)
                Catch notJson As JsonException
                End Try
                If errorMessage = "" Then errorMessage = ex.Message
            Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is JsonException
                errorMessage = ex.Message
            End Try
            Return False
        End Function

        Public Function GetListOfRecords(relativeUrl As String, ByRef records As List(Of T), ByRef errorMessage As String) As Boolean
            Dim ok = Send(relativeUrl, Nothing, records, errorMessage)
            If Not ok OrElse records Is Nothing Then records = New List(Of T)
            Return ok
        End Function

        Public Function GetSingleRecord(relativeUrl As String, ByRef record As T, ByRef errorMessage As String) As Boolean
            Return Send(relativeUrl, Nothing, record, errorMessage)
        End Function

        ''' <summary>PUT of the body; the reply is the result record.</summary>
        Public Function UpDateSingleRecord(Of TBody)(relativeUrl As String, ByRef result As T, ByRef errorMessage As String, body As TBody) As Boolean
            Return Send(relativeUrl, body, result, errorMessage)
        End Function

        ''' <summary>GET with the query object's public properties as the query string (?Name=value&amp;...).</summary>
        Public Function GetListFromQuery(Of TQuery)(relativeUrl As String, ByRef records As List(Of T), ByRef errorMessage As String, query As TQuery) As Boolean
            Dim parts = GetType(TQuery).GetProperties().Select(Function(p) p.Name & "=" & Uri.EscapeDataString(If(p.GetValue(query), "").ToString()))
            Return GetListOfRecords(relativeUrl & "?" & String.Join("&", parts), records, errorMessage)
        End Function
    End Class
End Namespace
