<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApprovalNotes
    Inherits frmReadOnlyList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmApprovalNotes
        '
        Me.ClientSize = New System.Drawing.Size(760, 360)
        Me.Name = "frmApprovalNotes"
        Me.Text = "Approval Notes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
