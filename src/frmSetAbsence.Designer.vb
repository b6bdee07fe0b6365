<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetAbsence
    Inherits frmReadOnlyList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.SuspendLayout()
        '
        'tsbSave
        '
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Text = "Save"
        Me.tsbSave.ToolTipText = "Save"
        Me.tsMain.Items.Insert(0, Me.tsbSave)
        Me.grdData.ReadOnly = False
        '
        'frmSetAbsence
        '
        Me.ClientSize = New System.Drawing.Size(520, 300)
        Me.Name = "frmSetAbsence"
        Me.Text = "Set Absence"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
End Class
