' Replaces part of the maker's in-house framework, which cannot be had: the HTTP calls to the framework services (/svc).
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

Namespace TELTANORSystem.TELTANORNetBase
    Friend Module SvcCalls
        Private Function BaseUrl() As String
            Return "http://" & TELTANORClass.ServerHost & ":" & TELTANORClass.WebApiPort & "/svc"
        End Function

        Function GetSvc(Of T)(relativePath As String) As T
            Using wc As New WebClient With {.Encoding = Encoding.UTF8}
                Return JsonConvert.DeserializeObject(Of T)(wc.DownloadString(BaseUrl() & relativePath))
            End Using
        End Function

        Function PostSvc(Of T)(relativePath As String, body As Object) As T
            Using wc As New WebClient With {.Encoding = Encoding.UTF8}
                wc.Headers(HttpRequestHeader.ContentType) = "application/json"
                Return JsonConvert.DeserializeObject(Of T)(wc.UploadString(BaseUrl() & relativePath, "POST", JsonConvert.SerializeObject(body)))
            End Using
        End Function
    End Module
End Namespace
