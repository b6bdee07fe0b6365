<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReRoute
    Inherits frmRefer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmReRoute
        '
        Me.Name = "frmReRoute"
        Me.Text = "Reroute Requisition"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
