' Replaces part of the maker's in-house framework, which cannot be had: application-wide values and helpers.
Namespace TELTANORSystem.TELTANORNetBase
    Public Class TELTANORGlobal
        Public Shared TELTANORPathDataQCCUser As String = ""
        Public Shared ApplicationFriendlyName As String = "MideNor"
        Friend Shared XDSCallBack As MyXDSCallBack
        Private Shared _blankIcon As Icon

        ''' <summary>True when the user's global security flag is "U" (update).</summary>
        Public Shared ReadOnly Property GlobalWriteAccess As Boolean
            Get
                Return UserSecurityManager.GlobalSecurityFlag = "U"
            End Get
        End Property

        ''' <summary>
        ''' Nothing is left open to close: the socket proxy ends its progress display itself after every request (also
        ''' after a timeout), and the start-up wait form is the application's own.
        ''' </summary>
        Public Shared Sub CloseProgress()
        End Sub

        ''' <summary>Shows the client-server status in a small window.</summary>
        Public Shared Sub ShowStatus(title As String)
            Dim frm As New Form With {.Text = title, .Width = 420, .Height = 220, .StartPosition = FormStartPosition.CenterScreen}
            frm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                .Text = "Server: " & TELTANORClass.ServerHost & vbCrLf &
                        "Socket port: " & TELTANORClass.Port & vbCrLf &
                        "Web API port: " & TELTANORClass.WebApiPort & vbCrLf &
                        "User: " & TELTANORClass.UserXrefNo & "  District: " & TELTANORClass.UserDiNo & "  Year: " & TELTANORClass.UserYear & vbCrLf &
                        "Last reply: " & TELTANORSocketProxy.LastReply})
            frm.Show()
        End Sub

        ''' <summary>The maker's icon library cannot be had: every name gets the same blank placeholder.</summary>
        Public Shared Function GetTELTANORIcon(name As String) As Icon
            If _blankIcon Is Nothing Then
                ' A 16x16 32-bit icon file, fully transparent, built in memory.
                Dim ms As New MemoryStream
                Dim w As New BinaryWriter(ms)
                w.Write(0S) : w.Write(1S) : w.Write(1S)                          ' header: icon, one image
                w.Write(CByte(16)) : w.Write(CByte(16)) : w.Write(0S) : w.Write(1S) : w.Write(32S)
                w.Write(40 + 16 * 16 * 4 + 16 * 4) : w.Write(22)                ' image size and offset
                w.Write(40) : w.Write(16) : w.Write(32) : w.Write(1S) : w.Write(32S) ' BITMAPINFOHEADER (height doubled)
                w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0)
                w.Write(New Byte(16 * 16 * 4 + 16 * 4 - 1) {})                   ' pixels and AND mask
                ms.Position = 0
                _blankIcon = New Icon(ms)
            End If
            Return _blankIcon
        End Function

        Public Shared Sub RegisterXDSCallBack(cb As MyXDSCallBack)
            XDSCallBack = cb
        End Sub

        ''' <summary>Shows a status text on a form that can display one.</summary>
        Public Shared Sub SetFormDisplayStatus(form As Form, message As String)
            If TypeOf form Is ITerminator Then DirectCast(form, ITerminator).DisplayStatus(message)
        End Sub
    End Class
End Namespace
