<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHRSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.qtxtDateRange4Desc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange4To = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange4From = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qchkRange4 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.qtxtDateRange3Desc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange3To = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange3From = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qchkRange3 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.qtxtDateRange2Desc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange2To = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange2From = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qchkRange2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.qtxtDateRange1Desc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange1To = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtDateRange1From = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qchkRange1 = New System.Windows.Forms.CheckBox()
        Me.qchkBeforeToday = New System.Windows.Forms.CheckBox()
        Me.qchkToday = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.qcmbDisplayAddtl = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(652, 433)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(95, 25)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(753, 433)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 25)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange4Desc)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange4To)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange4From)
        Me.GroupBox2.Controls.Add(Me.qchkRange4)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange3Desc)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange3To)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange3From)
        Me.GroupBox2.Controls.Add(Me.qchkRange3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange2Desc)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange2To)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange2From)
        Me.GroupBox2.Controls.Add(Me.qchkRange2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange1Desc)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange1To)
        Me.GroupBox2.Controls.Add(Me.qtxtDateRange1From)
        Me.GroupBox2.Controls.Add(Me.qchkRange1)
        Me.GroupBox2.Controls.Add(Me.qchkBeforeToday)
        Me.GroupBox2.Controls.Add(Me.qchkToday)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 103)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 207)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "HR Queue Age Filters"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(149, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "-"
        '
        'qtxtDateRange4Desc
        '
        Me.qtxtDateRange4Desc.AllowNegativeNumbers = False
        Me.qtxtDateRange4Desc.AssociateLabel = Nothing
        Me.qtxtDateRange4Desc.AssociateLabelAutoSize = False
        Me.qtxtDateRange4Desc.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange4Desc.AssociateLabelPadding = 0
        Me.qtxtDateRange4Desc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange4Desc.AssociateLabelText = Nothing
        Me.qtxtDateRange4Desc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange4Desc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange4Desc.ChangeBackColorOnFocus = True
        Me.qtxtDateRange4Desc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsStandard
        Me.qtxtDateRange4Desc.Editable = True
        Me.qtxtDateRange4Desc.EnforceLowerCase = False
        Me.qtxtDateRange4Desc.EnforceNormalCase = False
        Me.qtxtDateRange4Desc.EnforceUpperCase = False
        Me.qtxtDateRange4Desc.HasAssociateLabel = False
        Me.qtxtDateRange4Desc.Location = New System.Drawing.Point(213, 154)
        Me.qtxtDateRange4Desc.MoneyPrecision = 2
        Me.qtxtDateRange4Desc.Name = "qtxtDateRange4Desc"
        Me.qtxtDateRange4Desc.Size = New System.Drawing.Size(161, 20)
        Me.qtxtDateRange4Desc.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange4Desc.StripTabsFromClipboardText = True
        Me.qtxtDateRange4Desc.TabIndex = 23
        '
        'qtxtDateRange4To
        '
        Me.qtxtDateRange4To.AllowNegativeNumbers = False
        Me.qtxtDateRange4To.AssociateLabel = Nothing
        Me.qtxtDateRange4To.AssociateLabelAutoSize = False
        Me.qtxtDateRange4To.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange4To.AssociateLabelPadding = 0
        Me.qtxtDateRange4To.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange4To.AssociateLabelText = Nothing
        Me.qtxtDateRange4To.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange4To.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange4To.ChangeBackColorOnFocus = True
        Me.qtxtDateRange4To.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange4To.Editable = True
        Me.qtxtDateRange4To.EnforceLowerCase = False
        Me.qtxtDateRange4To.EnforceNormalCase = False
        Me.qtxtDateRange4To.EnforceUpperCase = False
        Me.qtxtDateRange4To.HasAssociateLabel = False
        Me.qtxtDateRange4To.Location = New System.Drawing.Point(166, 154)
        Me.qtxtDateRange4To.MaxLength = 3
        Me.qtxtDateRange4To.MoneyPrecision = 2
        Me.qtxtDateRange4To.Name = "qtxtDateRange4To"
        Me.qtxtDateRange4To.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange4To.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange4To.StripTabsFromClipboardText = True
        Me.qtxtDateRange4To.TabIndex = 22
        '
        'qtxtDateRange4From
        '
        Me.qtxtDateRange4From.AllowNegativeNumbers = False
        Me.qtxtDateRange4From.AssociateLabel = Nothing
        Me.qtxtDateRange4From.AssociateLabelAutoSize = False
        Me.qtxtDateRange4From.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange4From.AssociateLabelPadding = 0
        Me.qtxtDateRange4From.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange4From.AssociateLabelText = Nothing
        Me.qtxtDateRange4From.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange4From.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange4From.ChangeBackColorOnFocus = True
        Me.qtxtDateRange4From.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange4From.Editable = True
        Me.qtxtDateRange4From.EnforceLowerCase = False
        Me.qtxtDateRange4From.EnforceNormalCase = False
        Me.qtxtDateRange4From.EnforceUpperCase = False
        Me.qtxtDateRange4From.HasAssociateLabel = False
        Me.qtxtDateRange4From.Location = New System.Drawing.Point(114, 153)
        Me.qtxtDateRange4From.MaxLength = 3
        Me.qtxtDateRange4From.MoneyPrecision = 2
        Me.qtxtDateRange4From.Name = "qtxtDateRange4From"
        Me.qtxtDateRange4From.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange4From.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange4From.StripTabsFromClipboardText = True
        Me.qtxtDateRange4From.TabIndex = 21
        '
        'qchkRange4
        '
        Me.qchkRange4.AutoSize = True
        Me.qchkRange4.Location = New System.Drawing.Point(6, 156)
        Me.qchkRange4.Name = "qchkRange4"
        Me.qchkRange4.Size = New System.Drawing.Size(67, 17)
        Me.qchkRange4.TabIndex = 20
        Me.qchkRange4.Text = "Range 4"
        Me.qchkRange4.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(149, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(10, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "-"
        '
        'qtxtDateRange3Desc
        '
        Me.qtxtDateRange3Desc.AllowNegativeNumbers = False
        Me.qtxtDateRange3Desc.AssociateLabel = Nothing
        Me.qtxtDateRange3Desc.AssociateLabelAutoSize = False
        Me.qtxtDateRange3Desc.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange3Desc.AssociateLabelPadding = 0
        Me.qtxtDateRange3Desc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange3Desc.AssociateLabelText = Nothing
        Me.qtxtDateRange3Desc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange3Desc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange3Desc.ChangeBackColorOnFocus = True
        Me.qtxtDateRange3Desc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsStandard
        Me.qtxtDateRange3Desc.Editable = True
        Me.qtxtDateRange3Desc.EnforceLowerCase = False
        Me.qtxtDateRange3Desc.EnforceNormalCase = False
        Me.qtxtDateRange3Desc.EnforceUpperCase = False
        Me.qtxtDateRange3Desc.HasAssociateLabel = False
        Me.qtxtDateRange3Desc.Location = New System.Drawing.Point(213, 128)
        Me.qtxtDateRange3Desc.MoneyPrecision = 2
        Me.qtxtDateRange3Desc.Name = "qtxtDateRange3Desc"
        Me.qtxtDateRange3Desc.Size = New System.Drawing.Size(161, 20)
        Me.qtxtDateRange3Desc.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange3Desc.StripTabsFromClipboardText = True
        Me.qtxtDateRange3Desc.TabIndex = 18
        '
        'qtxtDateRange3To
        '
        Me.qtxtDateRange3To.AllowNegativeNumbers = False
        Me.qtxtDateRange3To.AssociateLabel = Nothing
        Me.qtxtDateRange3To.AssociateLabelAutoSize = False
        Me.qtxtDateRange3To.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange3To.AssociateLabelPadding = 0
        Me.qtxtDateRange3To.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange3To.AssociateLabelText = Nothing
        Me.qtxtDateRange3To.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange3To.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange3To.ChangeBackColorOnFocus = True
        Me.qtxtDateRange3To.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange3To.Editable = True
        Me.qtxtDateRange3To.EnforceLowerCase = False
        Me.qtxtDateRange3To.EnforceNormalCase = False
        Me.qtxtDateRange3To.EnforceUpperCase = False
        Me.qtxtDateRange3To.HasAssociateLabel = False
        Me.qtxtDateRange3To.Location = New System.Drawing.Point(166, 128)
        Me.qtxtDateRange3To.MaxLength = 3
        Me.qtxtDateRange3To.MoneyPrecision = 2
        Me.qtxtDateRange3To.Name = "qtxtDateRange3To"
        Me.qtxtDateRange3To.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange3To.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange3To.StripTabsFromClipboardText = True
        Me.qtxtDateRange3To.TabIndex = 17
        '
        'qtxtDateRange3From
        '
        Me.qtxtDateRange3From.AllowNegativeNumbers = False
        Me.qtxtDateRange3From.AssociateLabel = Nothing
        Me.qtxtDateRange3From.AssociateLabelAutoSize = False
        Me.qtxtDateRange3From.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange3From.AssociateLabelPadding = 0
        Me.qtxtDateRange3From.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange3From.AssociateLabelText = Nothing
        Me.qtxtDateRange3From.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange3From.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange3From.ChangeBackColorOnFocus = True
        Me.qtxtDateRange3From.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange3From.Editable = True
        Me.qtxtDateRange3From.EnforceLowerCase = False
        Me.qtxtDateRange3From.EnforceNormalCase = False
        Me.qtxtDateRange3From.EnforceUpperCase = False
        Me.qtxtDateRange3From.HasAssociateLabel = False
        Me.qtxtDateRange3From.Location = New System.Drawing.Point(114, 127)
        Me.qtxtDateRange3From.MaxLength = 3
        Me.qtxtDateRange3From.MoneyPrecision = 2
        Me.qtxtDateRange3From.Name = "qtxtDateRange3From"
        Me.qtxtDateRange3From.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange3From.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange3From.StripTabsFromClipboardText = True
        Me.qtxtDateRange3From.TabIndex = 16
        '
        'qchkRange3
        '
        Me.qchkRange3.AutoSize = True
        Me.qchkRange3.Location = New System.Drawing.Point(6, 130)
        Me.qchkRange3.Name = "qchkRange3"
        Me.qchkRange3.Size = New System.Drawing.Size(67, 17)
        Me.qchkRange3.TabIndex = 15
        Me.qchkRange3.Text = "Range 3"
        Me.qchkRange3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(149, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "-"
        '
        'qtxtDateRange2Desc
        '
        Me.qtxtDateRange2Desc.AllowNegativeNumbers = False
        Me.qtxtDateRange2Desc.AssociateLabel = Nothing
        Me.qtxtDateRange2Desc.AssociateLabelAutoSize = False
        Me.qtxtDateRange2Desc.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange2Desc.AssociateLabelPadding = 0
        Me.qtxtDateRange2Desc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange2Desc.AssociateLabelText = Nothing
        Me.qtxtDateRange2Desc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange2Desc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange2Desc.ChangeBackColorOnFocus = True
        Me.qtxtDateRange2Desc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsStandard
        Me.qtxtDateRange2Desc.Editable = True
        Me.qtxtDateRange2Desc.EnforceLowerCase = False
        Me.qtxtDateRange2Desc.EnforceNormalCase = False
        Me.qtxtDateRange2Desc.EnforceUpperCase = False
        Me.qtxtDateRange2Desc.HasAssociateLabel = False
        Me.qtxtDateRange2Desc.Location = New System.Drawing.Point(213, 102)
        Me.qtxtDateRange2Desc.MoneyPrecision = 2
        Me.qtxtDateRange2Desc.Name = "qtxtDateRange2Desc"
        Me.qtxtDateRange2Desc.Size = New System.Drawing.Size(161, 20)
        Me.qtxtDateRange2Desc.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange2Desc.StripTabsFromClipboardText = True
        Me.qtxtDateRange2Desc.TabIndex = 13
        '
        'qtxtDateRange2To
        '
        Me.qtxtDateRange2To.AllowNegativeNumbers = False
        Me.qtxtDateRange2To.AssociateLabel = Nothing
        Me.qtxtDateRange2To.AssociateLabelAutoSize = False
        Me.qtxtDateRange2To.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange2To.AssociateLabelPadding = 0
        Me.qtxtDateRange2To.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange2To.AssociateLabelText = Nothing
        Me.qtxtDateRange2To.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange2To.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange2To.ChangeBackColorOnFocus = True
        Me.qtxtDateRange2To.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange2To.Editable = True
        Me.qtxtDateRange2To.EnforceLowerCase = False
        Me.qtxtDateRange2To.EnforceNormalCase = False
        Me.qtxtDateRange2To.EnforceUpperCase = False
        Me.qtxtDateRange2To.HasAssociateLabel = False
        Me.qtxtDateRange2To.Location = New System.Drawing.Point(166, 102)
        Me.qtxtDateRange2To.MaxLength = 3
        Me.qtxtDateRange2To.MoneyPrecision = 2
        Me.qtxtDateRange2To.Name = "qtxtDateRange2To"
        Me.qtxtDateRange2To.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange2To.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange2To.StripTabsFromClipboardText = True
        Me.qtxtDateRange2To.TabIndex = 12
        '
        'qtxtDateRange2From
        '
        Me.qtxtDateRange2From.AllowNegativeNumbers = False
        Me.qtxtDateRange2From.AssociateLabel = Nothing
        Me.qtxtDateRange2From.AssociateLabelAutoSize = False
        Me.qtxtDateRange2From.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange2From.AssociateLabelPadding = 0
        Me.qtxtDateRange2From.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange2From.AssociateLabelText = Nothing
        Me.qtxtDateRange2From.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange2From.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange2From.ChangeBackColorOnFocus = True
        Me.qtxtDateRange2From.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange2From.Editable = True
        Me.qtxtDateRange2From.EnforceLowerCase = False
        Me.qtxtDateRange2From.EnforceNormalCase = False
        Me.qtxtDateRange2From.EnforceUpperCase = False
        Me.qtxtDateRange2From.HasAssociateLabel = False
        Me.qtxtDateRange2From.Location = New System.Drawing.Point(114, 101)
        Me.qtxtDateRange2From.MaxLength = 3
        Me.qtxtDateRange2From.MoneyPrecision = 2
        Me.qtxtDateRange2From.Name = "qtxtDateRange2From"
        Me.qtxtDateRange2From.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange2From.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange2From.StripTabsFromClipboardText = True
        Me.qtxtDateRange2From.TabIndex = 11
        '
        'qchkRange2
        '
        Me.qchkRange2.AutoSize = True
        Me.qchkRange2.Location = New System.Drawing.Point(6, 104)
        Me.qchkRange2.Name = "qchkRange2"
        Me.qchkRange2.Size = New System.Drawing.Size(67, 17)
        Me.qchkRange2.TabIndex = 10
        Me.qchkRange2.Text = "Range 2"
        Me.qchkRange2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(210, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Drop Down Description"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(170, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "To"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(113, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "From"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(149, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "-"
        '
        'qtxtDateRange1Desc
        '
        Me.qtxtDateRange1Desc.AllowNegativeNumbers = False
        Me.qtxtDateRange1Desc.AssociateLabel = Nothing
        Me.qtxtDateRange1Desc.AssociateLabelAutoSize = False
        Me.qtxtDateRange1Desc.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange1Desc.AssociateLabelPadding = 0
        Me.qtxtDateRange1Desc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange1Desc.AssociateLabelText = Nothing
        Me.qtxtDateRange1Desc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange1Desc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange1Desc.ChangeBackColorOnFocus = True
        Me.qtxtDateRange1Desc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsStandard
        Me.qtxtDateRange1Desc.Editable = True
        Me.qtxtDateRange1Desc.EnforceLowerCase = False
        Me.qtxtDateRange1Desc.EnforceNormalCase = False
        Me.qtxtDateRange1Desc.EnforceUpperCase = False
        Me.qtxtDateRange1Desc.HasAssociateLabel = False
        Me.qtxtDateRange1Desc.Location = New System.Drawing.Point(213, 76)
        Me.qtxtDateRange1Desc.MoneyPrecision = 2
        Me.qtxtDateRange1Desc.Name = "qtxtDateRange1Desc"
        Me.qtxtDateRange1Desc.Size = New System.Drawing.Size(161, 20)
        Me.qtxtDateRange1Desc.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange1Desc.StripTabsFromClipboardText = True
        Me.qtxtDateRange1Desc.TabIndex = 5
        '
        'qtxtDateRange1To
        '
        Me.qtxtDateRange1To.AllowNegativeNumbers = False
        Me.qtxtDateRange1To.AssociateLabel = Nothing
        Me.qtxtDateRange1To.AssociateLabelAutoSize = False
        Me.qtxtDateRange1To.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange1To.AssociateLabelPadding = 0
        Me.qtxtDateRange1To.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange1To.AssociateLabelText = Nothing
        Me.qtxtDateRange1To.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange1To.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange1To.ChangeBackColorOnFocus = True
        Me.qtxtDateRange1To.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange1To.Editable = True
        Me.qtxtDateRange1To.EnforceLowerCase = False
        Me.qtxtDateRange1To.EnforceNormalCase = False
        Me.qtxtDateRange1To.EnforceUpperCase = False
        Me.qtxtDateRange1To.HasAssociateLabel = False
        Me.qtxtDateRange1To.Location = New System.Drawing.Point(166, 76)
        Me.qtxtDateRange1To.MaxLength = 3
        Me.qtxtDateRange1To.MoneyPrecision = 2
        Me.qtxtDateRange1To.Name = "qtxtDateRange1To"
        Me.qtxtDateRange1To.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange1To.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange1To.StripTabsFromClipboardText = True
        Me.qtxtDateRange1To.TabIndex = 4
        '
        'qtxtDateRange1From
        '
        Me.qtxtDateRange1From.AllowNegativeNumbers = False
        Me.qtxtDateRange1From.AssociateLabel = Nothing
        Me.qtxtDateRange1From.AssociateLabelAutoSize = False
        Me.qtxtDateRange1From.AssociateLabelHighlightOnFocus = False
        Me.qtxtDateRange1From.AssociateLabelPadding = 0
        Me.qtxtDateRange1From.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfControlLeftEdgeHorizCenteredVertically
        Me.qtxtDateRange1From.AssociateLabelText = Nothing
        Me.qtxtDateRange1From.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDateRange1From.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDateRange1From.ChangeBackColorOnFocus = True
        Me.qtxtDateRange1From.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.qtxsWholeNumbers
        Me.qtxtDateRange1From.Editable = True
        Me.qtxtDateRange1From.EnforceLowerCase = False
        Me.qtxtDateRange1From.EnforceNormalCase = False
        Me.qtxtDateRange1From.EnforceUpperCase = False
        Me.qtxtDateRange1From.HasAssociateLabel = False
        Me.qtxtDateRange1From.Location = New System.Drawing.Point(114, 75)
        Me.qtxtDateRange1From.MaxLength = 3
        Me.qtxtDateRange1From.MoneyPrecision = 2
        Me.qtxtDateRange1From.Name = "qtxtDateRange1From"
        Me.qtxtDateRange1From.Size = New System.Drawing.Size(29, 20)
        Me.qtxtDateRange1From.StripTabsAndNewlinesFromClipboardText = False
        Me.qtxtDateRange1From.StripTabsFromClipboardText = True
        Me.qtxtDateRange1From.TabIndex = 3
        '
        'qchkRange1
        '
        Me.qchkRange1.AutoSize = True
        Me.qchkRange1.Location = New System.Drawing.Point(6, 78)
        Me.qchkRange1.Name = "qchkRange1"
        Me.qchkRange1.Size = New System.Drawing.Size(67, 17)
        Me.qchkRange1.TabIndex = 2
        Me.qchkRange1.Text = "Range 1"
        Me.qchkRange1.UseVisualStyleBackColor = True
        '
        'qchkBeforeToday
        '
        Me.qchkBeforeToday.AutoSize = True
        Me.qchkBeforeToday.Location = New System.Drawing.Point(6, 55)
        Me.qchkBeforeToday.Name = "qchkBeforeToday"
        Me.qchkBeforeToday.Size = New System.Drawing.Size(90, 17)
        Me.qchkBeforeToday.TabIndex = 1
        Me.qchkBeforeToday.Text = "Before Today"
        Me.qchkBeforeToday.UseVisualStyleBackColor = True
        '
        'qchkToday
        '
        Me.qchkToday.AutoSize = True
        Me.qchkToday.Location = New System.Drawing.Point(6, 32)
        Me.qchkToday.Name = "qchkToday"
        Me.qchkToday.Size = New System.Drawing.Size(56, 17)
        Me.qchkToday.TabIndex = 0
        Me.qchkToday.Text = "Today"
        Me.qchkToday.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.qcmbDisplayAddtl)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 85)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Settings"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Display Additional Data :"
        '
        'qcmbDisplayAddtl
        '
        Me.qcmbDisplayAddtl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcmbDisplayAddtl.FormattingEnabled = True
        Me.qcmbDisplayAddtl.Location = New System.Drawing.Point(134, 27)
        Me.qcmbDisplayAddtl.Name = "qcmbDisplayAddtl"
        Me.qcmbDisplayAddtl.Size = New System.Drawing.Size(193, 21)
        Me.qcmbDisplayAddtl.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(117, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Days Waiting"
        '
        'frmHRSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 470)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmHRSettings"
        Me.Text = "frmHRSettings"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents qtxtDateRange4Desc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange4To As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange4From As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qchkRange4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents qtxtDateRange3Desc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange3To As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange3From As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qchkRange3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents qtxtDateRange2Desc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange2To As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange2From As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qchkRange2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents qtxtDateRange1Desc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange1To As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtDateRange1From As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qchkRange1 As System.Windows.Forms.CheckBox
    Friend WithEvents qchkBeforeToday As System.Windows.Forms.CheckBox
    Friend WithEvents qchkToday As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents qcmbDisplayAddtl As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
