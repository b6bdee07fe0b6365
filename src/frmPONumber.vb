Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Asks for the PO number when the server cannot assign one. OK with six digits sets _SetPONumber
''' and _booPONumEntered for the approval sent again; Cancel leaves both as they are.
''' </summary>
Public Class frmPONumber

    Private Sub frmPONumber_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim strPO As String = txtPONumber.Text.Trim
        If strPO.Length <> 6 OrElse Not strPO.All(AddressOf Char.IsDigit) Then
            MsgBox("The PO number must be six digits.")
            txtPONumber.Focus()
            Exit Sub
        End If

        _SetPONumber = strPO
        _booPONumEntered = True
        Me.Close()

    End Sub

End Class
