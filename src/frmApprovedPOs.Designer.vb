<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApprovedPOs
    Inherits frmReadOnlyList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmApprovedPOs
        '
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.Name = "frmApprovedPOs"
        Me.Text = "Approved POs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
