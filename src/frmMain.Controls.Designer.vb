Imports TELTANORSystem.GUI.Controls

Partial Class frmMain
    Inherits System.Windows.Forms.Form


    Friend WithEvents mnuUserSecurity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbGridOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGridOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ttNode As System.Windows.Forms.ToolTip
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGender As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents imgToolbar As System.Windows.Forms.ImageList
    Friend WithEvents tmrStatus As System.Windows.Forms.Timer
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabHRQueue As System.Windows.Forms.TabPage
    Friend WithEvents TabReqQueue As System.Windows.Forms.TabPage
    Friend WithEvents TabFinQueue As System.Windows.Forms.TabPage
    Friend WithEvents PanelRequisition As System.Windows.Forms.Panel
    Friend WithEvents btnClear As TELTANORCommandButton
    Friend WithEvents btnSelect As TELTANORCommandButton
    Friend WithEvents grdQueueResults As TELTANORGridNET
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenuStrip

    Friend WithEvents cmnuApprove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuApproveWithNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuRefer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuReRoute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuInspect2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAssnPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuShow2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuNotes2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAttachments2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefreshList1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApprove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApproveWithNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefer As System.Windows.Forms.ToolStripMenuItem
End Class
