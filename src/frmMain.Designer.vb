Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.mnuUserSecurity = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttNode = New System.Windows.Forms.ToolTip(Me.components)
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabHRQueue = New System.Windows.Forms.TabPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnClearFilters = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.qcmbQueue = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.qcmbRequestor = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.qcmbAge = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.qcmbMode = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.qcmbFunction = New System.Windows.Forms.ComboBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TeltanorCommandButton1 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.TeltanorCommandButton2 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.grdHRWFQueueResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET
        Me.ContextMenuHRWF = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuApproveHRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuApproveWithNoteHRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuReferHRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuReRouteHRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuInspect3 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuViewHRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuFinalizeRequest = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuShow2HRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuNotes2HRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAttachments2HRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefreshList1HRWF = New System.Windows.Forms.ToolStripMenuItem
        Me.TabReqQueue = New System.Windows.Forms.TabPage
        Me.PanelRequisition = New System.Windows.Forms.Panel
        Me.btnClear = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnSelect = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.grdQueueResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuApprove = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuApproveWithNote = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuRefer = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuReRoute = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuInspect2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAssnPO = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuShow2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuNotes2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAttachments2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefreshList1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabFinQueue = New System.Windows.Forms.TabPage
        Me.TabPOCOQueue = New System.Windows.Forms.TabPage
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton
        Me.tsbApproveWithNote = New System.Windows.Forms.ToolStripButton
        Me.tsbApprove = New System.Windows.Forms.ToolStripButton
        Me.tsbRefer = New System.Windows.Forms.ToolStripButton
        Me.tsbReRoute = New System.Windows.Forms.ToolStripButton
        Me.tsbRepairRoute = New System.Windows.Forms.ToolStripButton
        Me.tsbSetAbsence = New System.Windows.Forms.ToolStripButton
        Me.tsbInspect = New System.Windows.Forms.ToolStripButton
        Me.tsbView = New System.Windows.Forms.ToolStripButton
        Me.tsbAssnPO = New System.Windows.Forms.ToolStripButton
        Me.tsbShow = New System.Windows.Forms.ToolStripButton
        Me.tsbCancel = New System.Windows.Forms.ToolStripButton
        Me.tsbPOQuickView = New System.Windows.Forms.ToolStripButton
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.imgToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAccountSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.DefaultStartupScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartupQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartupReqs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartupPOs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPOQuickViewSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHRQueueSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectPDFViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQSSPDFReader = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClassicPDFReader = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuApprovedPOs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSuperuser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuApprove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuApproveWithNote = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReRoute = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInspect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAssnPO = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRepairRoute = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetAbsence = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToggleYear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToggleYear1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToggleYear2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPOQuickView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.bgrMasterFiles = New System.ComponentModel.BackgroundWorker
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGender = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabHRQueue.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdHRWFQueueResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuHRWF.SuspendLayout()
        Me.TabReqQueue.SuspendLayout()
        Me.PanelRequisition.SuspendLayout()
        CType(Me.grdQueueResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenu2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuUserSecurity
        '
        Me.mnuUserSecurity.Name = "mnuUserSecurity"
        Me.mnuUserSecurity.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuUserSecurity.Size = New System.Drawing.Size(184, 22)
        Me.mnuUserSecurity.Text = "User Security"
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        '
        'tsbGridOutput
        '
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.Image = CType(resources.GetObject("tsbGridOutput.Image"), System.Drawing.Image)
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridOutput.Text = "GridOutput"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Warrants"
        '
        'ttNode
        '
        Me.ttNode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'imgList
        '
        Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 55)
        Me.Panel1.MinimumSize = New System.Drawing.Size(694, 547)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1042, 591)
        Me.Panel1.TabIndex = 17
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabHRQueue)
        Me.TabControl1.Controls.Add(Me.TabReqQueue)
        Me.TabControl1.Controls.Add(Me.TabFinQueue)
        Me.TabControl1.Controls.Add(Me.TabPOCOQueue)
        Me.TabControl1.Location = New System.Drawing.Point(12, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1018, 585)
        Me.TabControl1.TabIndex = 0
        '
        'TabHRQueue
        '
        Me.TabHRQueue.Controls.Add(Me.Panel4)
        Me.TabHRQueue.Controls.Add(Me.Panel3)
        Me.TabHRQueue.Controls.Add(Me.Panel2)
        Me.TabHRQueue.Location = New System.Drawing.Point(4, 22)
        Me.TabHRQueue.Name = "TabHRQueue"
        Me.TabHRQueue.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHRQueue.Size = New System.Drawing.Size(1010, 559)
        Me.TabHRQueue.TabIndex = 0
        Me.TabHRQueue.Text = "HR Queue"
        Me.TabHRQueue.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.btnClearFilters)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.qcmbQueue)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.qcmbRequestor)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.qcmbAge)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.qcmbMode)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.qcmbFunction)
        Me.Panel4.Location = New System.Drawing.Point(3, 36)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(998, 66)
        Me.Panel4.TabIndex = 28
        '
        'btnClearFilters
        '
        Me.btnClearFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFilters.Location = New System.Drawing.Point(792, 7)
        Me.btnClearFilters.Name = "btnClearFilters"
        Me.btnClearFilters.Size = New System.Drawing.Size(95, 25)
        Me.btnClearFilters.TabIndex = 22
        Me.btnClearFilters.Text = "Clear Filters"
        Me.btnClearFilters.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(568, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Queue:"
        '
        'qcmbQueue
        '
        Me.qcmbQueue.FormattingEnabled = True
        Me.qcmbQueue.Location = New System.Drawing.Point(616, 34)
        Me.qcmbQueue.Name = "qcmbQueue"
        Me.qcmbQueue.Size = New System.Drawing.Size(121, 21)
        Me.qcmbQueue.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(355, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Requestor:"
        '
        'qcmbRequestor
        '
        Me.qcmbRequestor.FormattingEnabled = True
        Me.qcmbRequestor.Location = New System.Drawing.Point(420, 34)
        Me.qcmbRequestor.Name = "qcmbRequestor"
        Me.qcmbRequestor.Size = New System.Drawing.Size(121, 21)
        Me.qcmbRequestor.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(581, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Age:"
        '
        'qcmbAge
        '
        Me.qcmbAge.FormattingEnabled = True
        Me.qcmbAge.Location = New System.Drawing.Point(616, 7)
        Me.qcmbAge.Name = "qcmbAge"
        Me.qcmbAge.Size = New System.Drawing.Size(121, 21)
        Me.qcmbAge.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Request Data Mode:"
        '
        'qcmbMode
        '
        Me.qcmbMode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcmbMode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcmbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbMode.FormattingEnabled = True
        Me.qcmbMode.Location = New System.Drawing.Point(125, 7)
        Me.qcmbMode.Name = "qcmbMode"
        Me.qcmbMode.Size = New System.Drawing.Size(159, 21)
        Me.qcmbMode.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(317, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Filters:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(363, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Function:"
        '
        'qcmbFunction
        '
        Me.qcmbFunction.FormattingEnabled = True
        Me.qcmbFunction.Location = New System.Drawing.Point(420, 7)
        Me.qcmbFunction.Name = "qcmbFunction"
        Me.qcmbFunction.Size = New System.Drawing.Size(121, 21)
        Me.qcmbFunction.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.CadetBlue
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(6, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(998, 24)
        Me.Panel3.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Moccasin
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(992, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "HR Workflow Requests Waiting for Action"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Moccasin
        Me.Label2.Location = New System.Drawing.Point(89, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(585, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Search Panel"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TeltanorCommandButton1)
        Me.Panel2.Controls.Add(Me.TeltanorCommandButton2)
        Me.Panel2.Controls.Add(Me.grdHRWFQueueResults)
        Me.Panel2.Location = New System.Drawing.Point(6, 108)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1001, 490)
        Me.Panel2.TabIndex = 26
        '
        'QssCommandButton1
        '
        Me.TeltanorCommandButton1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TeltanorCommandButton1.DisabledImage = Nothing
        Me.TeltanorCommandButton1.DisabledImageFileName = Nothing
        Me.TeltanorCommandButton1.EnabledImage = Nothing
        Me.TeltanorCommandButton1.EnabledImageFileName = Nothing
        Me.TeltanorCommandButton1.HighlightColor = System.Drawing.Color.Blue
        Me.TeltanorCommandButton1.HighlightOnMouseHover = True
        Me.TeltanorCommandButton1.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.TeltanorCommandButton1.HighlightRectOffset = 5
        Me.TeltanorCommandButton1.HighlightWidth = 1.0!
        Me.TeltanorCommandButton1.Location = New System.Drawing.Point(507, 453)
        Me.TeltanorCommandButton1.Name = "QssCommandButton1"
        Me.TeltanorCommandButton1.Size = New System.Drawing.Size(90, 29)
        Me.TeltanorCommandButton1.TabIndex = 2
        Me.TeltanorCommandButton1.Text = "Clear All"
        Me.TeltanorCommandButton1.UseVisualStyleBackColor = True
        '
        'QssCommandButton2
        '
        Me.TeltanorCommandButton2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TeltanorCommandButton2.DisabledImage = Nothing
        Me.TeltanorCommandButton2.DisabledImageFileName = Nothing
        Me.TeltanorCommandButton2.EnabledImage = Nothing
        Me.TeltanorCommandButton2.EnabledImageFileName = Nothing
        Me.TeltanorCommandButton2.HighlightColor = System.Drawing.Color.Blue
        Me.TeltanorCommandButton2.HighlightOnMouseHover = True
        Me.TeltanorCommandButton2.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.TeltanorCommandButton2.HighlightRectOffset = 5
        Me.TeltanorCommandButton2.HighlightWidth = 1.0!
        Me.TeltanorCommandButton2.Location = New System.Drawing.Point(401, 453)
        Me.TeltanorCommandButton2.Name = "QssCommandButton2"
        Me.TeltanorCommandButton2.Size = New System.Drawing.Size(90, 29)
        Me.TeltanorCommandButton2.TabIndex = 1
        Me.TeltanorCommandButton2.Text = "Select All"
        Me.TeltanorCommandButton2.UseVisualStyleBackColor = True
        '
        'grdHRWFQueueResults
        '
        Me.grdHRWFQueueResults.AllowAddNew = False
        Me.grdHRWFQueueResults.AllowUserToAddRows = False
        Me.grdHRWFQueueResults.AllowUserToDeleteRows = False
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdHRWFQueueResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle61
        Me.grdHRWFQueueResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdHRWFQueueResults.AutoTabInReadOnlyCell = False
        Me.grdHRWFQueueResults.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdHRWFQueueResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle62.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle62.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle62.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdHRWFQueueResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle62
        Me.grdHRWFQueueResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdHRWFQueueResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.Text
        Me.grdHRWFQueueResults.ContextMenuStrip = Me.ContextMenuHRWF
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle63.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle63.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle63.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdHRWFQueueResults.DefaultCellStyle = DataGridViewCellStyle63
        Me.grdHRWFQueueResults.Editable = True
        Me.grdHRWFQueueResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdHRWFQueueResults.FileSaveLocation = ""
        Me.grdHRWFQueueResults.GlobalGLDSYSDistrict = Nothing
        Me.grdHRWFQueueResults.GridBold = False
        Me.grdHRWFQueueResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHRWFQueueResults.GrowingCombo = False
        Me.grdHRWFQueueResults.HeaderBold = False
        Me.grdHRWFQueueResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHRWFQueueResults.ImportAllowFixedLengthFile = False
        Me.grdHRWFQueueResults.ImportAppendData = True
        Me.grdHRWFQueueResults.ImportBypassRowsWithDuplicateData = False
        Me.grdHRWFQueueResults.ImportColumns = 0
        Me.grdHRWFQueueResults.ImportFileLocation = Nothing
        Me.grdHRWFQueueResults.ImportFixedLengthFileFilter = ""
        Me.grdHRWFQueueResults.ImportFixedLengthFileFilterCol = -1
        Me.grdHRWFQueueResults.ImportMaximumRows = 10000
        Me.grdHRWFQueueResults.ImportProcessEveryAcctLine = False
        Me.grdHRWFQueueResults.ImportRemoveHeader = True
        Me.grdHRWFQueueResults.ImportReturnFixedLengthFileRow = False
        Me.grdHRWFQueueResults.InterceptTabs = True
        Me.grdHRWFQueueResults.JustCalculateNoOfPages = False
        Me.grdHRWFQueueResults.Location = New System.Drawing.Point(0, 0)
        Me.grdHRWFQueueResults.MultiSelect = False
        Me.grdHRWFQueueResults.Name = "grdHRWFQueueResults"
        Me.grdHRWFQueueResults.Persistence = False
        Me.grdHRWFQueueResults.PresetNewAccountClassColumnWithWildCards = False
        Me.grdHRWFQueueResults.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle64.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle64.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle64.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle64.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle64.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdHRWFQueueResults.RowHeadersDefaultCellStyle = DataGridViewCellStyle64
        Me.grdHRWFQueueResults.RowHeight = 22
        Me.grdHRWFQueueResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdHRWFQueueResults.Size = New System.Drawing.Size(1003, 447)
        Me.grdHRWFQueueResults.SmartCombo = False
        Me.grdHRWFQueueResults.TabIndex = 2
        Me.grdHRWFQueueResults.WordWrap = True
        '
        'ContextMenuHRWF
        '
        Me.ContextMenuHRWF.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuApproveHRWF, Me.cmnuApproveWithNoteHRWF, Me.cmnuReferHRWF, Me.cmnuReRouteHRWF, Me.cmnuInspect3, Me.cmnuViewHRWF, Me.cmnuFinalizeRequest, Me.cmnuShow2HRWF, Me.ToolStripMenuItem10, Me.cmnuNotes2HRWF, Me.cmnuAttachments2HRWF})
        Me.ContextMenuHRWF.Name = "ContextMenuStrip1"
        Me.ContextMenuHRWF.Size = New System.Drawing.Size(181, 268)
        '
        'cmnuApproveHRWF
        '
        Me.cmnuApproveHRWF.Name = "cmnuApproveHRWF"
        Me.cmnuApproveHRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuApproveHRWF.Text = "Approve"
        '
        'cmnuApproveWithNoteHRWF
        '
        Me.cmnuApproveWithNoteHRWF.Name = "cmnuApproveWithNoteHRWF"
        Me.cmnuApproveWithNoteHRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuApproveWithNoteHRWF.Text = "Approve with note"
        '
        'cmnuReferHRWF
        '
        Me.cmnuReferHRWF.Name = "cmnuReferHRWF"
        Me.cmnuReferHRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuReferHRWF.Text = "Refer"
        '
        'cmnuReRouteHRWF
        '
        Me.cmnuReRouteHRWF.Name = "cmnuReRouteHRWF"
        Me.cmnuReRouteHRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuReRouteHRWF.Text = "Re Route"
        '
        'cmnuInspect3
        '
        Me.cmnuInspect3.Name = "cmnuInspect3"
        Me.cmnuInspect3.Size = New System.Drawing.Size(180, 22)
        Me.cmnuInspect3.Text = "Inspect"
        '
        'cmnuViewHRWF
        '
        Me.cmnuViewHRWF.Name = "cmnuViewHRWF"
        Me.cmnuViewHRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuViewHRWF.Text = "View"
        '
        'cmnuFinalizeRequest
        '
        Me.cmnuFinalizeRequest.Name = "cmnuFinalizeRequest"
        Me.cmnuFinalizeRequest.Size = New System.Drawing.Size(180, 22)
        Me.cmnuFinalizeRequest.Text = "Finalize Request"
        '
        'cmnuShow2HRWF
        '
        Me.cmnuShow2HRWF.Name = "cmnuShow2HRWF"
        Me.cmnuShow2HRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuShow2HRWF.Text = "Show"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Enabled = False
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem10.Text = "Cancel"
        '
        'cmnuNotes2HRWF
        '
        Me.cmnuNotes2HRWF.Name = "cmnuNotes2HRWF"
        Me.cmnuNotes2HRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuNotes2HRWF.Text = "Notes"
        '
        'cmnuAttachments2HRWF
        '
        Me.cmnuAttachments2HRWF.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRefreshList1HRWF})
        Me.cmnuAttachments2HRWF.Name = "cmnuAttachments2HRWF"
        Me.cmnuAttachments2HRWF.Size = New System.Drawing.Size(180, 22)
        Me.cmnuAttachments2HRWF.Text = CHRWFAttachments
        '
        'mnuRefreshList1HRWF
        '
        Me.mnuRefreshList1HRWF.Name = "mnuRefreshList1HRWF"
        Me.mnuRefreshList1HRWF.Size = New System.Drawing.Size(134, 22)
        Me.mnuRefreshList1HRWF.Text = "Refresh List"
        '
        'TabReqQueue
        '
        Me.TabReqQueue.Controls.Add(Me.PanelRequisition)
        Me.TabReqQueue.Controls.Add(Me.Panel5)
        Me.TabReqQueue.Location = New System.Drawing.Point(4, 22)
        Me.TabReqQueue.Name = "TabReqQueue"
        Me.TabReqQueue.Padding = New System.Windows.Forms.Padding(3)
        Me.TabReqQueue.Size = New System.Drawing.Size(1010, 559)
        Me.TabReqQueue.TabIndex = 1
        Me.TabReqQueue.Text = "Req Queue"
        Me.TabReqQueue.UseVisualStyleBackColor = True
        '
        'PanelRequisition
        '
        Me.PanelRequisition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelRequisition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRequisition.Controls.Add(Me.btnClear)
        Me.PanelRequisition.Controls.Add(Me.btnSelect)
        Me.PanelRequisition.Controls.Add(Me.grdQueueResults)
        Me.PanelRequisition.Location = New System.Drawing.Point(6, 36)
        Me.PanelRequisition.Name = "PanelRequisition"
        Me.PanelRequisition.Size = New System.Drawing.Size(1001, 517)
        Me.PanelRequisition.TabIndex = 24
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClear.DisabledImage = Nothing
        Me.btnClear.DisabledImageFileName = Nothing
        Me.btnClear.EnabledImage = Nothing
        Me.btnClear.EnabledImageFileName = Nothing
        Me.btnClear.HighlightColor = System.Drawing.Color.Blue
        Me.btnClear.HighlightOnMouseHover = True
        Me.btnClear.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnClear.HighlightRectOffset = 5
        Me.btnClear.HighlightWidth = 1.0!
        Me.btnClear.Location = New System.Drawing.Point(507, 480)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 29)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear All"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSelect.DisabledImage = Nothing
        Me.btnSelect.DisabledImageFileName = Nothing
        Me.btnSelect.EnabledImage = Nothing
        Me.btnSelect.EnabledImageFileName = Nothing
        Me.btnSelect.HighlightColor = System.Drawing.Color.Blue
        Me.btnSelect.HighlightOnMouseHover = True
        Me.btnSelect.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnSelect.HighlightRectOffset = 5
        Me.btnSelect.HighlightWidth = 1.0!
        Me.btnSelect.Location = New System.Drawing.Point(401, 480)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 29)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "Select All"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'grdQueueResults
        '
        Me.grdQueueResults.AllowAddNew = False
        Me.grdQueueResults.AllowUserToAddRows = False
        Me.grdQueueResults.AllowUserToDeleteRows = False
        Me.grdQueueResults.AllowUserToOrderColumns = True
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdQueueResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle65
        Me.grdQueueResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdQueueResults.AutoTabInReadOnlyCell = False
        Me.grdQueueResults.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdQueueResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle66.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle66.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle66.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle66.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle66.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdQueueResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle66
        Me.grdQueueResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdQueueResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.Text
        Me.grdQueueResults.ContextMenuStrip = Me.ContextMenu2
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle67.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle67.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle67.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle67.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle67.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdQueueResults.DefaultCellStyle = DataGridViewCellStyle67
        Me.grdQueueResults.Editable = True
        Me.grdQueueResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdQueueResults.FileSaveLocation = ""
        Me.grdQueueResults.GlobalGLDSYSDistrict = Nothing
        Me.grdQueueResults.GridBold = False
        Me.grdQueueResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdQueueResults.GrowingCombo = False
        Me.grdQueueResults.HeaderBold = False
        Me.grdQueueResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdQueueResults.ImportAllowFixedLengthFile = False
        Me.grdQueueResults.ImportAppendData = True
        Me.grdQueueResults.ImportBypassRowsWithDuplicateData = False
        Me.grdQueueResults.ImportColumns = 0
        Me.grdQueueResults.ImportFileLocation = Nothing
        Me.grdQueueResults.ImportFixedLengthFileFilter = ""
        Me.grdQueueResults.ImportFixedLengthFileFilterCol = -1
        Me.grdQueueResults.ImportMaximumRows = 10000
        Me.grdQueueResults.ImportProcessEveryAcctLine = False
        Me.grdQueueResults.ImportRemoveHeader = True
        Me.grdQueueResults.ImportReturnFixedLengthFileRow = False
        Me.grdQueueResults.InterceptTabs = True
        Me.grdQueueResults.JustCalculateNoOfPages = False
        Me.grdQueueResults.Location = New System.Drawing.Point(13, 14)
        Me.grdQueueResults.MultiSelect = False
        Me.grdQueueResults.Name = "grdQueueResults"
        Me.grdQueueResults.Persistence = False
        Me.grdQueueResults.PresetNewAccountClassColumnWithWildCards = False
        Me.grdQueueResults.ProcessBackTabKeyPressed = False
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle68.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle68.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle68.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle68.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle68.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdQueueResults.RowHeadersDefaultCellStyle = DataGridViewCellStyle68
        Me.grdQueueResults.RowHeight = 22
        Me.grdQueueResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdQueueResults.Size = New System.Drawing.Size(970, 460)
        Me.grdQueueResults.SmartCombo = False
        Me.grdQueueResults.TabIndex = 2
        Me.grdQueueResults.WordWrap = True
        '
        'ContextMenu2
        '
        Me.ContextMenu2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuApprove, Me.cmnuApproveWithNote, Me.cmnuRefer, Me.cmnuReRoute, Me.cmnuInspect2, Me.cmnuView, Me.cmnuAssnPO, Me.cmnuShow2, Me.cmnuCancel, Me.cmnuNotes2, Me.cmnuAttachments2})
        Me.ContextMenu2.Name = "ContextMenuStrip1"
        Me.ContextMenu2.Size = New System.Drawing.Size(173, 246)
        '
        'cmnuApprove
        '
        Me.cmnuApprove.Name = "cmnuApprove"
        Me.cmnuApprove.Size = New System.Drawing.Size(172, 22)
        Me.cmnuApprove.Text = "Approve"
        '
        'cmnuApproveWithNote
        '
        Me.cmnuApproveWithNote.Name = "cmnuApproveWithNote"
        Me.cmnuApproveWithNote.Size = New System.Drawing.Size(172, 22)
        Me.cmnuApproveWithNote.Text = "Approve with note"
        '
        'cmnuRefer
        '
        Me.cmnuRefer.Name = "cmnuRefer"
        Me.cmnuRefer.Size = New System.Drawing.Size(172, 22)
        Me.cmnuRefer.Text = "Refer"
        '
        'cmnuReRoute
        '
        Me.cmnuReRoute.Name = "cmnuReRoute"
        Me.cmnuReRoute.Size = New System.Drawing.Size(172, 22)
        Me.cmnuReRoute.Text = "Re Route"
        '
        'cmnuInspect2
        '
        Me.cmnuInspect2.Name = "cmnuInspect2"
        Me.cmnuInspect2.Size = New System.Drawing.Size(172, 22)
        Me.cmnuInspect2.Text = "Inspect"
        '
        'cmnuView
        '
        Me.cmnuView.Name = "cmnuView"
        Me.cmnuView.Size = New System.Drawing.Size(172, 22)
        Me.cmnuView.Text = "View"
        '
        'cmnuAssnPO
        '
        Me.cmnuAssnPO.Name = "cmnuAssnPO"
        Me.cmnuAssnPO.Size = New System.Drawing.Size(172, 22)
        Me.cmnuAssnPO.Text = "Assign PO"
        '
        'cmnuShow2
        '
        Me.cmnuShow2.Name = "cmnuShow2"
        Me.cmnuShow2.Size = New System.Drawing.Size(172, 22)
        Me.cmnuShow2.Text = "Show"
        '
        'cmnuCancel
        '
        Me.cmnuCancel.Name = "cmnuCancel"
        Me.cmnuCancel.Size = New System.Drawing.Size(172, 22)
        Me.cmnuCancel.Text = "Cancel"
        '
        'cmnuNotes2
        '
        Me.cmnuNotes2.Name = "cmnuNotes2"
        Me.cmnuNotes2.Size = New System.Drawing.Size(172, 22)
        Me.cmnuNotes2.Text = "Notes"
        '
        'cmnuAttachments2
        '
        Me.cmnuAttachments2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRefreshList1})
        Me.cmnuAttachments2.Name = "cmnuAttachments2"
        Me.cmnuAttachments2.Size = New System.Drawing.Size(172, 22)
        Me.cmnuAttachments2.Text = CHRWFAttachments
        '
        'mnuRefreshList1
        '
        Me.mnuRefreshList1.Name = "mnuRefreshList1"
        Me.mnuRefreshList1.Size = New System.Drawing.Size(134, 22)
        Me.mnuRefreshList1.Text = "Refresh List"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.CadetBlue
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Location = New System.Drawing.Point(6, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(998, 24)
        Me.Panel5.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Moccasin
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(992, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Requisitions Waiting for Action"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Moccasin
        Me.Label4.Location = New System.Drawing.Point(89, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(585, 24)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Search Panel"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabFinQueue
        '
        Me.TabFinQueue.Location = New System.Drawing.Point(4, 22)
        Me.TabFinQueue.Name = "TabFinQueue"
        Me.TabFinQueue.Size = New System.Drawing.Size(1010, 559)
        Me.TabFinQueue.TabIndex = 2
        Me.TabFinQueue.Text = "Fin Queue"
        Me.TabFinQueue.UseVisualStyleBackColor = True
        '
        'TabPOCOQueue
        '
        Me.TabPOCOQueue.Location = New System.Drawing.Point(4, 22)
        Me.TabPOCOQueue.Name = "TabPOCOQueue"
        Me.TabPOCOQueue.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPOCOQueue.Size = New System.Drawing.Size(1010, 559)
        Me.TabPOCOQueue.TabIndex = 3
        Me.TabPOCOQueue.Text = "POCO Queue"
        Me.TabPOCOQueue.UseVisualStyleBackColor = True
        '
        'tsMain
        '
        Me.tsMain.BackColor = System.Drawing.Color.Transparent
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbRefresh, Me.tsbApproveWithNote, Me.tsbApprove, Me.tsbRefer, Me.tsbReRoute, Me.tsbRepairRoute, Me.tsbSetAbsence, Me.tsbInspect, Me.tsbView, Me.tsbAssnPO, Me.tsbShow, Me.tsbCancel, Me.tsbPrintScreen, Me.tsbGridOutput, Me.tsbPOQuickView})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(1042, 31)
        Me.tsMain.TabIndex = 16
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbRefresh
        '
        Me.tsbRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRefresh.Image = CType(resources.GetObject("tsbRefresh.Image"), System.Drawing.Image)
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(28, 28)
        Me.tsbRefresh.Text = "Cancel"
        '
        'tsbApproveWithNote
        '
        Me.tsbApproveWithNote.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbApproveWithNote.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbApproveWithNote.Name = "tsbApproveWithNote"
        Me.tsbApproveWithNote.Size = New System.Drawing.Size(23, 28)
        Me.tsbApproveWithNote.Text = "Approve with note"
        Me.tsbApproveWithNote.ToolTipText = "Approve with note"
        '
        'tsbApprove
        '
        Me.tsbApprove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbApprove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbApprove.Name = "tsbApprove"
        Me.tsbApprove.Size = New System.Drawing.Size(23, 28)
        Me.tsbApprove.Text = "Approve"
        Me.tsbApprove.ToolTipText = "Approve"
        '
        'tsbRefer
        '
        Me.tsbRefer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRefer.Image = CType(resources.GetObject("tsbRefer.Image"), System.Drawing.Image)
        Me.tsbRefer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefer.Name = "tsbRefer"
        Me.tsbRefer.Size = New System.Drawing.Size(28, 28)
        Me.tsbRefer.Text = "Refer"
        '
        'tsbReRoute
        '
        Me.tsbReRoute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReRoute.Image = CType(resources.GetObject("tsbReRoute.Image"), System.Drawing.Image)
        Me.tsbReRoute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReRoute.Name = "tsbReRoute"
        Me.tsbReRoute.Size = New System.Drawing.Size(28, 28)
        Me.tsbReRoute.Text = "Re-route"
        '
        'tsbRepairRoute
        '
        Me.tsbRepairRoute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRepairRoute.Image = CType(resources.GetObject("tsbRepairRoute.Image"), System.Drawing.Image)
        Me.tsbRepairRoute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRepairRoute.Name = "tsbRepairRoute"
        Me.tsbRepairRoute.Size = New System.Drawing.Size(28, 28)
        Me.tsbRepairRoute.Text = "Repair Lost Route"
        '
        'tsbSetAbsence
        '
        Me.tsbSetAbsence.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSetAbsence.Image = CType(resources.GetObject("tsbSetAbsence.Image"), System.Drawing.Image)
        Me.tsbSetAbsence.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSetAbsence.Name = "tsbSetAbsence"
        Me.tsbSetAbsence.Size = New System.Drawing.Size(28, 28)
        Me.tsbSetAbsence.Text = "Set Absence"
        '
        'tsbInspect
        '
        Me.tsbInspect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbInspect.Image = CType(resources.GetObject("tsbInspect.Image"), System.Drawing.Image)
        Me.tsbInspect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbInspect.Name = "tsbInspect"
        Me.tsbInspect.Size = New System.Drawing.Size(28, 28)
        Me.tsbInspect.Text = "Inspect"
        '
        'tsbView
        '
        Me.tsbView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbView.Image = CType(resources.GetObject("tsbView.Image"), System.Drawing.Image)
        Me.tsbView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbView.Name = "tsbView"
        Me.tsbView.Size = New System.Drawing.Size(28, 28)
        Me.tsbView.Text = "View"
        '
        'tsbAssnPO
        '
        Me.tsbAssnPO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAssnPO.Image = CType(resources.GetObject("tsbAssnPO.Image"), System.Drawing.Image)
        Me.tsbAssnPO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAssnPO.Name = "tsbAssnPO"
        Me.tsbAssnPO.Size = New System.Drawing.Size(28, 28)
        Me.tsbAssnPO.Text = "Assign PO"
        '
        'tsbShow
        '
        Me.tsbShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShow.Image = CType(resources.GetObject("tsbShow.Image"), System.Drawing.Image)
        Me.tsbShow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShow.Name = "tsbShow"
        Me.tsbShow.Size = New System.Drawing.Size(28, 28)
        Me.tsbShow.Text = "Show"
        '
        'tsbCancel
        '
        Me.tsbCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCancel.Image = CType(resources.GetObject("tsbCancel.Image"), System.Drawing.Image)
        Me.tsbCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCancel.Name = "tsbCancel"
        Me.tsbCancel.Size = New System.Drawing.Size(28, 28)
        Me.tsbCancel.Text = "Cancel"
        '
        'tsbPOQuickView
        '
        Me.tsbPOQuickView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPOQuickView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPOQuickView.Name = "tsbPOQuickView"
        Me.tsbPOQuickView.Size = New System.Drawing.Size(23, 28)
        Me.tsbPOQuickView.Text = "ToolStripButton4"
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmAbout.Size = New System.Drawing.Size(184, 22)
        Me.tsmAbout.Text = "About"
        '
        'imgToolbar
        '
        Me.imgToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgToolbar.ImageSize = New System.Drawing.Size(24, 24)
        Me.imgToolbar.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptions, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1042, 24)
        Me.mnuMain.TabIndex = 15
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.tsmSettings, Me.mnuSettings, Me.tsmClearSettings, Me.ToolStripMenuItem1, Me.tsmExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(190, 22)
        Me.tsmShowStatus.Text = "Show Status"
        '
        'tsmSettings
        '
        Me.tsmSettings.Enabled = False
        Me.tsmSettings.Name = "tsmSettings"
        Me.tsmSettings.Size = New System.Drawing.Size(190, 22)
        Me.tsmSettings.Text = "Settings"
        Me.tsmSettings.Visible = False
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAccountSettings, Me.DefaultStartupScreenToolStripMenuItem, Me.mnuGridSettings, Me.mnuPOQuickViewSettings, Me.mnuHRQueueSettings, Me.SelectPDFViewerToolStripMenuItem})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(190, 22)
        Me.mnuSettings.Text = "Settings"
        '
        'mnuAccountSettings
        '
        Me.mnuAccountSettings.Name = "mnuAccountSettings"
        Me.mnuAccountSettings.Size = New System.Drawing.Size(197, 22)
        Me.mnuAccountSettings.Text = "Account Settings"
        Me.mnuAccountSettings.Visible = False
        '
        'DefaultStartupScreenToolStripMenuItem
        '
        Me.DefaultStartupScreenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStartupQueue, Me.mnuStartupReqs, Me.mnuStartupPOs})
        Me.DefaultStartupScreenToolStripMenuItem.Name = "DefaultStartupScreenToolStripMenuItem"
        Me.DefaultStartupScreenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.DefaultStartupScreenToolStripMenuItem.Text = "Default Startup Screen"
        Me.DefaultStartupScreenToolStripMenuItem.Visible = False
        '
        'mnuStartupQueue
        '
        Me.mnuStartupQueue.CheckOnClick = True
        Me.mnuStartupQueue.Name = "mnuStartupQueue"
        Me.mnuStartupQueue.Size = New System.Drawing.Size(183, 22)
        Me.mnuStartupQueue.Text = "Queue Management"
        '
        'mnuStartupReqs
        '
        Me.mnuStartupReqs.CheckOnClick = True
        Me.mnuStartupReqs.Name = "mnuStartupReqs"
        Me.mnuStartupReqs.Size = New System.Drawing.Size(183, 22)
        Me.mnuStartupReqs.Text = "Requisitions"
        '
        'mnuStartupPOs
        '
        Me.mnuStartupPOs.CheckOnClick = True
        Me.mnuStartupPOs.Name = "mnuStartupPOs"
        Me.mnuStartupPOs.Size = New System.Drawing.Size(183, 22)
        Me.mnuStartupPOs.Text = "Purchase Orders"
        '
        'mnuGridSettings
        '
        Me.mnuGridSettings.Name = "mnuGridSettings"
        Me.mnuGridSettings.Size = New System.Drawing.Size(197, 22)
        Me.mnuGridSettings.Text = "Grid Color Settings"
        Me.mnuGridSettings.Visible = False
        '
        'mnuPOQuickViewSettings
        '
        Me.mnuPOQuickViewSettings.Name = "mnuPOQuickViewSettings"
        Me.mnuPOQuickViewSettings.Size = New System.Drawing.Size(197, 22)
        Me.mnuPOQuickViewSettings.Text = "PO Quick View Settings"
        '
        'mnuHRQueueSettings
        '
        Me.mnuHRQueueSettings.Name = "mnuHRQueueSettings"
        Me.mnuHRQueueSettings.Size = New System.Drawing.Size(197, 22)
        Me.mnuHRQueueSettings.Text = "HR Queue Settings"
        '
        'SelectPDFViewerToolStripMenuItem
        '
        Me.SelectPDFViewerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuQSSPDFReader, Me.mnuClassicPDFReader})
        Me.SelectPDFViewerToolStripMenuItem.Name = "SelectPDFViewerToolStripMenuItem"
        Me.SelectPDFViewerToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.SelectPDFViewerToolStripMenuItem.Text = "Select PDF Viewer"
        '
        'mnuQSSPDFReader
        '
        Me.mnuQSSPDFReader.Checked = True
        Me.mnuQSSPDFReader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuQSSPDFReader.Name = "mnuQSSPDFReader"
        Me.mnuQSSPDFReader.Size = New System.Drawing.Size(187, 22)
        Me.mnuQSSPDFReader.Text = "QSS PDF Viewer"
        '
        'mnuClassicPDFReader
        '
        Me.mnuClassicPDFReader.Name = "mnuClassicPDFReader"
        Me.mnuClassicPDFReader.Size = New System.Drawing.Size(187, 22)
        Me.mnuClassicPDFReader.Text = "Classic Adobe Reader"
        '
        'tsmClearSettings
        '
        Me.tsmClearSettings.CheckOnClick = True
        Me.tsmClearSettings.Name = "tsmClearSettings"
        Me.tsmClearSettings.Size = New System.Drawing.Size(190, 22)
        Me.tsmClearSettings.Text = "Clear Settings on Exit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(187, 6)
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmExit.Size = New System.Drawing.Size(190, 22)
        Me.tsmExit.Text = "Exit"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApprovedPOs, Me.mnuRefresh, Me.mnuSuperuser, Me.mnuApprove, Me.mnuApproveWithNote, Me.mnuRefer, Me.mnuReRoute, Me.mnuInspect, Me.mnuView, Me.mnuAssnPO, Me.mnuShow, Me.mnuCancel, Me.mnuRepairRoute, Me.mnuSetAbsence, Me.mnuToggleYear, Me.tsmPrintScreen, Me.tsmGridOutput, Me.mnuPOQuickView})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuApprovedPOs
        '
        Me.mnuApprovedPOs.Name = "mnuApprovedPOs"
        Me.mnuApprovedPOs.Size = New System.Drawing.Size(204, 22)
        Me.mnuApprovedPOs.Text = "Show Approved POs"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuRefresh.Size = New System.Drawing.Size(204, 22)
        Me.mnuRefresh.Text = "Refresh Queue"
        '
        'mnuSuperuser
        '
        Me.mnuSuperuser.Name = "mnuSuperuser"
        Me.mnuSuperuser.Size = New System.Drawing.Size(204, 22)
        Me.mnuSuperuser.Text = "Select Processing Queue"
        '
        'mnuApprove
        '
        Me.mnuApprove.Name = "mnuApprove"
        Me.mnuApprove.Size = New System.Drawing.Size(204, 22)
        Me.mnuApprove.Text = "Approve"
        '
        'mnuApproveWithNote
        '
        Me.mnuApproveWithNote.Name = "mnuApproveWithNote"
        Me.mnuApproveWithNote.Size = New System.Drawing.Size(204, 22)
        Me.mnuApproveWithNote.Text = "Approve with note"
        '
        'mnuRefer
        '
        Me.mnuRefer.Name = "mnuRefer"
        Me.mnuRefer.Size = New System.Drawing.Size(204, 22)
        Me.mnuRefer.Text = "Refer"
        '
        'mnuReRoute
        '
        Me.mnuReRoute.Name = "mnuReRoute"
        Me.mnuReRoute.Size = New System.Drawing.Size(204, 22)
        Me.mnuReRoute.Text = "Re Route"
        '
        'mnuInspect
        '
        Me.mnuInspect.Name = "mnuInspect"
        Me.mnuInspect.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuInspect.Size = New System.Drawing.Size(204, 22)
        Me.mnuInspect.Text = "Inspect"
        '
        'mnuView
        '
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(204, 22)
        Me.mnuView.Text = "View"
        '
        'mnuAssnPO
        '
        Me.mnuAssnPO.Name = "mnuAssnPO"
        Me.mnuAssnPO.Size = New System.Drawing.Size(204, 22)
        Me.mnuAssnPO.Text = "Assign PO"
        '
        'mnuShow
        '
        Me.mnuShow.Name = "mnuShow"
        Me.mnuShow.Size = New System.Drawing.Size(204, 22)
        Me.mnuShow.Text = "Show"
        '
        'mnuCancel
        '
        Me.mnuCancel.Name = "mnuCancel"
        Me.mnuCancel.Size = New System.Drawing.Size(204, 22)
        Me.mnuCancel.Text = "Cancel"
        '
        'mnuRepairRoute
        '
        Me.mnuRepairRoute.Name = "mnuRepairRoute"
        Me.mnuRepairRoute.Size = New System.Drawing.Size(204, 22)
        Me.mnuRepairRoute.Text = "Repair Lost Route"
        '
        'mnuSetAbsence
        '
        Me.mnuSetAbsence.Name = "mnuSetAbsence"
        Me.mnuSetAbsence.Size = New System.Drawing.Size(204, 22)
        Me.mnuSetAbsence.Text = "Set Absence"
        '
        'mnuToggleYear
        '
        Me.mnuToggleYear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToggleYear1, Me.mnuToggleYear2})
        Me.mnuToggleYear.Name = "mnuToggleYear"
        Me.mnuToggleYear.Size = New System.Drawing.Size(204, 22)
        Me.mnuToggleYear.Text = "Toggle Year"
        '
        'mnuToggleYear1
        '
        Me.mnuToggleYear1.Checked = True
        Me.mnuToggleYear1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToggleYear1.Name = "mnuToggleYear1"
        Me.mnuToggleYear1.Size = New System.Drawing.Size(102, 22)
        Me.mnuToggleYear1.Text = "Year1"
        '
        'mnuToggleYear2
        '
        Me.mnuToggleYear2.Name = "mnuToggleYear2"
        Me.mnuToggleYear2.Size = New System.Drawing.Size(102, 22)
        Me.mnuToggleYear2.Text = "Year2"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(204, 22)
        Me.tsmPrintScreen.Text = "Print Screen"
        '
        'tsmGridOutput
        '
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(204, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        '
        'mnuPOQuickView
        '
        Me.mnuPOQuickView.Name = "mnuPOQuickView"
        Me.mnuPOQuickView.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuPOQuickView.Size = New System.Drawing.Size(204, 22)
        Me.mnuPOQuickView.Text = "PO Quick View"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAbout, Me.mnuUserSecurity})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'colName
        '
        Me.colName.HeaderText = "Name"
        Me.colName.MinimumWidth = 10
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 200
        '
        'colGender
        '
        Me.colGender.HeaderText = "Gender"
        Me.colGender.Name = "colGender"
        Me.colGender.ReadOnly = True
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.ClientSize = New System.Drawing.Size(1042, 646)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.mnuMain)
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(1058, 684)
        Me.Name = "frmMain"
        Me.Text = "Queue Management"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabHRQueue.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.grdHRWFQueueResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuHRWF.ResumeLayout(False)
        Me.TabReqQueue.ResumeLayout(False)
        Me.PanelRequisition.ResumeLayout(False)
        CType(Me.grdQueueResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenu2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
