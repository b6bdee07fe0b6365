<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShow
    Inherits frmReadOnlyList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmShow
        '
        Me.ClientSize = New System.Drawing.Size(640, 320)
        Me.Name = "frmShow"
        Me.Text = "Show Requisition Route"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
