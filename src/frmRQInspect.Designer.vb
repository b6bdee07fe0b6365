<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRQInspect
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
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.ssStatus = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.lblReqNumber = New System.Windows.Forms.Label()
        Me.txtReqNumber = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblVendor = New System.Windows.Forms.Label()
        Me.txtVendor = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblDateAdded = New System.Windows.Forms.Label()
        Me.txtDateAdded = New System.Windows.Forms.TextBox()
        Me.lblDeliveryDate = New System.Windows.Forms.Label()
        Me.txtDeliveryDate = New System.Windows.Forms.TextBox()
        Me.lblSite = New System.Windows.Forms.Label()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.lblCommodity = New System.Windows.Forms.Label()
        Me.txtCommodity = New System.Windows.Forms.TextBox()
        Me.lblPOType = New System.Windows.Forms.Label()
        Me.txtPOType = New System.Windows.Forms.TextBox()
        Me.lblPONumber = New System.Windows.Forms.Label()
        Me.txtPONumber = New System.Windows.Forms.TextBox()
        Me.grdLines = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.tsMain.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        Me.grpHeader.SuspendLayout()
        CType(Me.grdLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbClose, Me.ToolStripSeparator1, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(760, 25)
        Me.tsMain.TabIndex = 2
        '
        'tsbClose
        '
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tsbFirst
        '
        Me.tsbFirst.Name = "tsbFirst"
        Me.tsbFirst.Text = "First"
        '
        'tsbPrevious
        '
        Me.tsbPrevious.Name = "tsbPrevious"
        Me.tsbPrevious.Text = "Previous"
        '
        'tsbNext
        '
        Me.tsbNext.Name = "tsbNext"
        Me.tsbNext.Text = "Next"
        '
        'tsbLast
        '
        Me.tsbLast.Name = "tsbLast"
        Me.tsbLast.Text = "Last"
        '
        'ssStatus
        '
        Me.ssStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus})
        Me.ssStatus.Location = New System.Drawing.Point(0, 25)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(760, 22)
        Me.ssStatus.TabIndex = 3
        '
        'tslStatus
        '
        Me.tslStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpHeader
        '
        Me.grpHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHeader.Controls.Add(Me.lblReqNumber)
        Me.grpHeader.Controls.Add(Me.txtReqNumber)
        Me.grpHeader.Controls.Add(Me.lblDescription)
        Me.grpHeader.Controls.Add(Me.txtDescription)
        Me.grpHeader.Controls.Add(Me.lblVendor)
        Me.grpHeader.Controls.Add(Me.txtVendor)
        Me.grpHeader.Controls.Add(Me.lblAmount)
        Me.grpHeader.Controls.Add(Me.txtAmount)
        Me.grpHeader.Controls.Add(Me.lblDateAdded)
        Me.grpHeader.Controls.Add(Me.txtDateAdded)
        Me.grpHeader.Controls.Add(Me.lblDeliveryDate)
        Me.grpHeader.Controls.Add(Me.txtDeliveryDate)
        Me.grpHeader.Controls.Add(Me.lblSite)
        Me.grpHeader.Controls.Add(Me.txtSite)
        Me.grpHeader.Controls.Add(Me.lblCommodity)
        Me.grpHeader.Controls.Add(Me.txtCommodity)
        Me.grpHeader.Controls.Add(Me.lblPOType)
        Me.grpHeader.Controls.Add(Me.txtPOType)
        Me.grpHeader.Controls.Add(Me.lblPONumber)
        Me.grpHeader.Controls.Add(Me.txtPONumber)
        Me.grpHeader.Location = New System.Drawing.Point(12, 55)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(736, 150)
        Me.grpHeader.TabIndex = 0
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "Requisition"
        '
        'lblReqNumber
        '
        Me.lblReqNumber.AutoSize = True
        Me.lblReqNumber.Location = New System.Drawing.Point(10, 23)
        Me.lblReqNumber.Name = "lblReqNumber"
        Me.lblReqNumber.Size = New System.Drawing.Size(85, 13)
        Me.lblReqNumber.Text = "Requisition:"
        '
        'txtReqNumber
        '
        Me.txtReqNumber.Location = New System.Drawing.Point(105, 20)
        Me.txtReqNumber.Name = "txtReqNumber"
        Me.txtReqNumber.ReadOnly = True
        Me.txtReqNumber.Size = New System.Drawing.Size(60, 20)
        Me.txtReqNumber.TabStop = False
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(10, 48)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(85, 13)
        Me.lblDescription.Text = "Description:"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(105, 45)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(220, 20)
        Me.txtDescription.TabStop = False
        '
        'lblVendor
        '
        Me.lblVendor.AutoSize = True
        Me.lblVendor.Location = New System.Drawing.Point(10, 73)
        Me.lblVendor.Name = "lblVendor"
        Me.lblVendor.Size = New System.Drawing.Size(85, 13)
        Me.lblVendor.Text = "Vendor:"
        '
        'txtVendor
        '
        Me.txtVendor.Location = New System.Drawing.Point(105, 70)
        Me.txtVendor.Name = "txtVendor"
        Me.txtVendor.ReadOnly = True
        Me.txtVendor.Size = New System.Drawing.Size(220, 20)
        Me.txtVendor.TabStop = False
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(10, 98)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(85, 13)
        Me.lblAmount.Text = "Amount:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(105, 95)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtAmount.TabStop = False
        '
        'lblDateAdded
        '
        Me.lblDateAdded.AutoSize = True
        Me.lblDateAdded.Location = New System.Drawing.Point(10, 123)
        Me.lblDateAdded.Name = "lblDateAdded"
        Me.lblDateAdded.Size = New System.Drawing.Size(85, 13)
        Me.lblDateAdded.Text = "Date Added:"
        '
        'txtDateAdded
        '
        Me.txtDateAdded.Location = New System.Drawing.Point(105, 120)
        Me.txtDateAdded.Name = "txtDateAdded"
        Me.txtDateAdded.ReadOnly = True
        Me.txtDateAdded.Size = New System.Drawing.Size(80, 20)
        Me.txtDateAdded.TabStop = False
        '
        'lblDeliveryDate
        '
        Me.lblDeliveryDate.AutoSize = True
        Me.lblDeliveryDate.Location = New System.Drawing.Point(380, 23)
        Me.lblDeliveryDate.Name = "lblDeliveryDate"
        Me.lblDeliveryDate.Size = New System.Drawing.Size(85, 13)
        Me.lblDeliveryDate.Text = "Delivery Date:"
        '
        'txtDeliveryDate
        '
        Me.txtDeliveryDate.Location = New System.Drawing.Point(475, 20)
        Me.txtDeliveryDate.Name = "txtDeliveryDate"
        Me.txtDeliveryDate.ReadOnly = True
        Me.txtDeliveryDate.Size = New System.Drawing.Size(80, 20)
        Me.txtDeliveryDate.TabStop = False
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.Location = New System.Drawing.Point(380, 48)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(85, 13)
        Me.lblSite.Text = "Site:"
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(475, 45)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.ReadOnly = True
        Me.txtSite.Size = New System.Drawing.Size(50, 20)
        Me.txtSite.TabStop = False
        '
        'lblCommodity
        '
        Me.lblCommodity.AutoSize = True
        Me.lblCommodity.Location = New System.Drawing.Point(380, 73)
        Me.lblCommodity.Name = "lblCommodity"
        Me.lblCommodity.Size = New System.Drawing.Size(85, 13)
        Me.lblCommodity.Text = "Commodity:"
        '
        'txtCommodity
        '
        Me.txtCommodity.Location = New System.Drawing.Point(475, 70)
        Me.txtCommodity.Name = "txtCommodity"
        Me.txtCommodity.ReadOnly = True
        Me.txtCommodity.Size = New System.Drawing.Size(100, 20)
        Me.txtCommodity.TabStop = False
        '
        'lblPOType
        '
        Me.lblPOType.AutoSize = True
        Me.lblPOType.Location = New System.Drawing.Point(380, 98)
        Me.lblPOType.Name = "lblPOType"
        Me.lblPOType.Size = New System.Drawing.Size(85, 13)
        Me.lblPOType.Text = "PO Type:"
        '
        'txtPOType
        '
        Me.txtPOType.Location = New System.Drawing.Point(475, 95)
        Me.txtPOType.Name = "txtPOType"
        Me.txtPOType.ReadOnly = True
        Me.txtPOType.Size = New System.Drawing.Size(40, 20)
        Me.txtPOType.TabStop = False
        '
        'lblPONumber
        '
        Me.lblPONumber.AutoSize = True
        Me.lblPONumber.Location = New System.Drawing.Point(380, 123)
        Me.lblPONumber.Name = "lblPONumber"
        Me.lblPONumber.Size = New System.Drawing.Size(85, 13)
        Me.lblPONumber.Text = "PO Number:"
        '
        'txtPONumber
        '
        Me.txtPONumber.Location = New System.Drawing.Point(475, 120)
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.ReadOnly = True
        Me.txtPONumber.Size = New System.Drawing.Size(60, 20)
        Me.txtPONumber.TabStop = False
        '
        'grdLines
        '
        Me.grdLines.AllowUserToAddRows = False
        Me.grdLines.AllowUserToDeleteRows = False
        Me.grdLines.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLines.Location = New System.Drawing.Point(12, 215)
        Me.grdLines.Name = "grdLines"
        Me.grdLines.ReadOnly = True
        Me.grdLines.RowHeadersWidth = 25
        Me.grdLines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLines.Size = New System.Drawing.Size(736, 200)
        Me.grdLines.TabIndex = 1
        '
        'frmRQInspect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 427)
        Me.Controls.Add(Me.grpHeader)
        Me.Controls.Add(Me.grdLines)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.tsMain)
        Me.Name = "frmRQInspect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inspect Requisition"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        CType(Me.grdLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents lblReqNumber As System.Windows.Forms.Label
    Friend WithEvents txtReqNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents txtVendor As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblDateAdded As System.Windows.Forms.Label
    Friend WithEvents txtDateAdded As System.Windows.Forms.TextBox
    Friend WithEvents lblDeliveryDate As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryDate As System.Windows.Forms.TextBox
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents lblCommodity As System.Windows.Forms.Label
    Friend WithEvents txtCommodity As System.Windows.Forms.TextBox
    Friend WithEvents lblPOType As System.Windows.Forms.Label
    Friend WithEvents txtPOType As System.Windows.Forms.TextBox
    Friend WithEvents lblPONumber As System.Windows.Forms.Label
    Friend WithEvents txtPONumber As System.Windows.Forms.TextBox
    Friend WithEvents grdLines As TELTANORSystem.GUI.Controls.TELTANORGridNET
End Class
