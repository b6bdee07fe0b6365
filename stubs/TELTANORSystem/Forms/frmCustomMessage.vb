' Replaces part of the maker's in-house framework, which cannot be had: a message box with three captioned buttons
' that reports which one was pressed (closing the box counts as the third).
Namespace QSSNETControls
    Public Class frmCustomMessage
        Inherits Form

        Public Enum Result
            Button1
            Button2
            Button3
        End Enum

        Public Property CustomResult As Result = Result.Button3

        Public Sub New(title As String, infoLabel As String, button1 As String, button2 As String, button3 As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 140)
            Controls.Add(New Label With {.Name = "lblInfo", .Text = infoLabel, .Location = New Point(12, 12), .Size = New Size(396, 70)})
            Dim captions() As String = {button1, button2, button3}
            For i As Integer = 0 To 2
                Dim btn As New Button With {.Name = "btnButton" & (i + 1), .Text = captions(i), .Location = New Point(114 + i * 100, 96), .Size = New Size(90, 29), .Tag = CType(i, Result)}
                AddHandler btn.Click, Sub(s As Object, e As EventArgs)
                                          CustomResult = CType(DirectCast(s, Button).Tag, Result)
                                          Close()
                                      End Sub
                Controls.Add(btn)
            Next
            CancelButton = DirectCast(Controls("btnButton3"), Button)
        End Sub
    End Class
End Namespace
