<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuperuser
    Inherits frmReadOnlyList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsbSelect = New System.Windows.Forms.ToolStripButton()
        Me.SuspendLayout()
        '
        'tsbSelect
        '
        Me.tsbSelect.Name = "tsbSelect"
        Me.tsbSelect.Text = "Select"
        Me.tsbSelect.ToolTipText = "Work this queue"
        Me.tsMain.Items.Insert(0, Me.tsbSelect)
        '
        'frmSuperuser
        '
        Me.ClientSize = New System.Drawing.Size(560, 360)
        Me.Name = "frmSuperuser"
        Me.Text = "Superuser Queues"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsbSelect As System.Windows.Forms.ToolStripButton
End Class
