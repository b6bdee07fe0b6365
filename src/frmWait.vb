''' <summary>
''' Shown by Sub Main while the connection is prepared and frmMain loads; frmMain closes it when it
''' is first shown.
''' </summary>
Public Class frmWait

    Private Sub frmWait_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
        Me.Text = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName
    End Sub

End Class
