' Replaces part of the maker's in-house framework, which cannot be had: the signed-in user and the connection settings.
Namespace TELTANORSystem.TELTANORNetBase
    Public Class TELTANORClass
        Public Shared UserDiNo As String = ""
        Public Shared UserYear As String = ""
        Public Shared UserXrefNo As String = ""
        Public Shared SessionID As String = ""
        Public Shared Port As Integer
        Public Shared ServerHost As String = ""
        Public Shared WebApiPort As Integer
        Friend Shared SocketProxy As TELTANORSocketProxy

        ''' <summary>Closes the socket proxy and writes the pending settings updates.</summary>
        Public Shared Sub TELTANORCloseQCC()
            If SocketProxy IsNot Nothing Then SocketProxy.Close()
            QSSXDSProxy.UpdateSettings()
        End Sub

        ''' <summary>Characters start..start+length-1 of a retrieved security record (its field values joined); blank when the record is missing or not enabled.</summary>
        Public Shared Function ProcessRequestForUSERSEC(name As String, start As Integer, length As Integer) As String
            Dim rec = UserSecurityManager.Record(name)
            If rec Is Nothing OrElse rec.Value(Of Boolean?)("Enabled") = False Then Return ""
            Return Mid(String.Join("", rec.Properties().Select(Function(p) p.Value.ToString())), start, length)
        End Function
    End Class
End Namespace
