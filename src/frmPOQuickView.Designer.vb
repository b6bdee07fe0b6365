<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOQuickView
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
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.chkHeaderInfoHeaderLabels = New System.Windows.Forms.CheckBox()
        Me.chkHeaderInfoHeader = New System.Windows.Forms.CheckBox()
        Me.chkHeaderInfoVendorPhone = New System.Windows.Forms.CheckBox()
        Me.chkHeaderInfoVendorShippingInfo = New System.Windows.Forms.CheckBox()
        Me.grpItem = New System.Windows.Forms.GroupBox()
        Me.chkItemInfoHeaderLabels = New System.Windows.Forms.CheckBox()
        Me.chkItemInfoItemData = New System.Windows.Forms.CheckBox()
        Me.chkItemInfoItemAccount = New System.Windows.Forms.CheckBox()
        Me.chkItemInfoItemDesc = New System.Windows.Forms.CheckBox()
        Me.chkItemInfoItemReceipt = New System.Windows.Forms.CheckBox()
        Me.grpAcctSum = New System.Windows.Forms.GroupBox()
        Me.chkAcctSumHeaderLabels = New System.Windows.Forms.CheckBox()
        Me.chkAcctSumItemAccount = New System.Windows.Forms.CheckBox()
        Me.grpMessage = New System.Windows.Forms.GroupBox()
        Me.rbMessageNone = New System.Windows.Forms.RadioButton()
        Me.rbMessageCodes = New System.Windows.Forms.RadioButton()
        Me.rbMessageText = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'grpHeader
        '
        Me.grpHeader.Controls.Add(Me.chkHeaderInfoHeaderLabels)
        Me.grpHeader.Controls.Add(Me.chkHeaderInfoHeader)
        Me.grpHeader.Controls.Add(Me.chkHeaderInfoVendorPhone)
        Me.grpHeader.Controls.Add(Me.chkHeaderInfoVendorShippingInfo)
        Me.grpHeader.Location = New System.Drawing.Point(12, 12)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(260, 117)
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "Header Information"
        '
        'chkHeaderInfoHeaderLabels
        '
        Me.chkHeaderInfoHeaderLabels.AutoSize = True
        Me.chkHeaderInfoHeaderLabels.Location = New System.Drawing.Point(15, 20)
        Me.chkHeaderInfoHeaderLabels.Name = "chkHeaderInfoHeaderLabels"
        Me.chkHeaderInfoHeaderLabels.Size = New System.Drawing.Size(200, 17)
        Me.chkHeaderInfoHeaderLabels.Text = "Header labels"
        '
        'chkHeaderInfoHeader
        '
        Me.chkHeaderInfoHeader.AutoSize = True
        Me.chkHeaderInfoHeader.Location = New System.Drawing.Point(15, 43)
        Me.chkHeaderInfoHeader.Name = "chkHeaderInfoHeader"
        Me.chkHeaderInfoHeader.Size = New System.Drawing.Size(200, 17)
        Me.chkHeaderInfoHeader.Text = "Header"
        '
        'chkHeaderInfoVendorPhone
        '
        Me.chkHeaderInfoVendorPhone.AutoSize = True
        Me.chkHeaderInfoVendorPhone.Location = New System.Drawing.Point(15, 66)
        Me.chkHeaderInfoVendorPhone.Name = "chkHeaderInfoVendorPhone"
        Me.chkHeaderInfoVendorPhone.Size = New System.Drawing.Size(200, 17)
        Me.chkHeaderInfoVendorPhone.Text = "Vendor phone"
        '
        'chkHeaderInfoVendorShippingInfo
        '
        Me.chkHeaderInfoVendorShippingInfo.AutoSize = True
        Me.chkHeaderInfoVendorShippingInfo.Location = New System.Drawing.Point(15, 89)
        Me.chkHeaderInfoVendorShippingInfo.Name = "chkHeaderInfoVendorShippingInfo"
        Me.chkHeaderInfoVendorShippingInfo.Size = New System.Drawing.Size(200, 17)
        Me.chkHeaderInfoVendorShippingInfo.Text = "Vendor shipping information"
        '
        'grpItem
        '
        Me.grpItem.Controls.Add(Me.chkItemInfoHeaderLabels)
        Me.grpItem.Controls.Add(Me.chkItemInfoItemData)
        Me.grpItem.Controls.Add(Me.chkItemInfoItemAccount)
        Me.grpItem.Controls.Add(Me.chkItemInfoItemDesc)
        Me.grpItem.Controls.Add(Me.chkItemInfoItemReceipt)
        Me.grpItem.Location = New System.Drawing.Point(12, 137)
        Me.grpItem.Name = "grpItem"
        Me.grpItem.Size = New System.Drawing.Size(260, 140)
        Me.grpItem.TabStop = False
        Me.grpItem.Text = "Item Information"
        '
        'chkItemInfoHeaderLabels
        '
        Me.chkItemInfoHeaderLabels.AutoSize = True
        Me.chkItemInfoHeaderLabels.Location = New System.Drawing.Point(15, 20)
        Me.chkItemInfoHeaderLabels.Name = "chkItemInfoHeaderLabels"
        Me.chkItemInfoHeaderLabels.Size = New System.Drawing.Size(200, 17)
        Me.chkItemInfoHeaderLabels.Text = "Header labels"
        '
        'chkItemInfoItemData
        '
        Me.chkItemInfoItemData.AutoSize = True
        Me.chkItemInfoItemData.Location = New System.Drawing.Point(15, 43)
        Me.chkItemInfoItemData.Name = "chkItemInfoItemData"
        Me.chkItemInfoItemData.Size = New System.Drawing.Size(200, 17)
        Me.chkItemInfoItemData.Text = "Item data"
        '
        'chkItemInfoItemAccount
        '
        Me.chkItemInfoItemAccount.AutoSize = True
        Me.chkItemInfoItemAccount.Location = New System.Drawing.Point(15, 66)
        Me.chkItemInfoItemAccount.Name = "chkItemInfoItemAccount"
        Me.chkItemInfoItemAccount.Size = New System.Drawing.Size(200, 17)
        Me.chkItemInfoItemAccount.Text = "Item account"
        '
        'chkItemInfoItemDesc
        '
        Me.chkItemInfoItemDesc.AutoSize = True
        Me.chkItemInfoItemDesc.Location = New System.Drawing.Point(15, 89)
        Me.chkItemInfoItemDesc.Name = "chkItemInfoItemDesc"
        Me.chkItemInfoItemDesc.Size = New System.Drawing.Size(200, 17)
        Me.chkItemInfoItemDesc.Text = "Item description"
        '
        'chkItemInfoItemReceipt
        '
        Me.chkItemInfoItemReceipt.AutoSize = True
        Me.chkItemInfoItemReceipt.Location = New System.Drawing.Point(15, 112)
        Me.chkItemInfoItemReceipt.Name = "chkItemInfoItemReceipt"
        Me.chkItemInfoItemReceipt.Size = New System.Drawing.Size(200, 17)
        Me.chkItemInfoItemReceipt.Text = "Item receipt"
        '
        'grpAcctSum
        '
        Me.grpAcctSum.Controls.Add(Me.chkAcctSumHeaderLabels)
        Me.grpAcctSum.Controls.Add(Me.chkAcctSumItemAccount)
        Me.grpAcctSum.Location = New System.Drawing.Point(12, 285)
        Me.grpAcctSum.Name = "grpAcctSum"
        Me.grpAcctSum.Size = New System.Drawing.Size(260, 71)
        Me.grpAcctSum.TabStop = False
        Me.grpAcctSum.Text = "Account Summary"
        '
        'chkAcctSumHeaderLabels
        '
        Me.chkAcctSumHeaderLabels.AutoSize = True
        Me.chkAcctSumHeaderLabels.Location = New System.Drawing.Point(15, 20)
        Me.chkAcctSumHeaderLabels.Name = "chkAcctSumHeaderLabels"
        Me.chkAcctSumHeaderLabels.Size = New System.Drawing.Size(200, 17)
        Me.chkAcctSumHeaderLabels.Text = "Header labels"
        '
        'chkAcctSumItemAccount
        '
        Me.chkAcctSumItemAccount.AutoSize = True
        Me.chkAcctSumItemAccount.Location = New System.Drawing.Point(15, 43)
        Me.chkAcctSumItemAccount.Name = "chkAcctSumItemAccount"
        Me.chkAcctSumItemAccount.Size = New System.Drawing.Size(200, 17)
        Me.chkAcctSumItemAccount.Text = "Item account"
        '
        'grpMessage
        '
        Me.grpMessage.Controls.Add(Me.rbMessageNone)
        Me.grpMessage.Controls.Add(Me.rbMessageCodes)
        Me.grpMessage.Controls.Add(Me.rbMessageText)
        Me.grpMessage.Location = New System.Drawing.Point(12, 364)
        Me.grpMessage.Name = "grpMessage"
        Me.grpMessage.Size = New System.Drawing.Size(260, 94)
        Me.grpMessage.TabStop = False
        Me.grpMessage.Text = "Beginning and Ending Messages"
        '
        'rbMessageNone
        '
        Me.rbMessageNone.AutoSize = True
        Me.rbMessageNone.Location = New System.Drawing.Point(15, 20)
        Me.rbMessageNone.Name = "rbMessageNone"
        Me.rbMessageNone.Size = New System.Drawing.Size(200, 17)
        Me.rbMessageNone.Text = "None"
        '
        'rbMessageCodes
        '
        Me.rbMessageCodes.AutoSize = True
        Me.rbMessageCodes.Location = New System.Drawing.Point(15, 43)
        Me.rbMessageCodes.Name = "rbMessageCodes"
        Me.rbMessageCodes.Size = New System.Drawing.Size(200, 17)
        Me.rbMessageCodes.Text = "Codes"
        '
        'rbMessageText
        '
        Me.rbMessageText.AutoSize = True
        Me.rbMessageText.Location = New System.Drawing.Point(15, 66)
        Me.rbMessageText.Name = "rbMessageText"
        Me.rbMessageText.Size = New System.Drawing.Size(200, 17)
        Me.rbMessageText.Text = "Text"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(116, 470)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(197, 470)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.Text = "Cancel"
        '
        'frmPOQuickView
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(284, 505)
        Me.Controls.Add(Me.grpHeader)
        Me.Controls.Add(Me.grpItem)
        Me.Controls.Add(Me.grpAcctSum)
        Me.Controls.Add(Me.grpMessage)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOQuickView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PO Quick View Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents chkHeaderInfoHeaderLabels As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeaderInfoHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeaderInfoVendorPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeaderInfoVendorShippingInfo As System.Windows.Forms.CheckBox
    Friend WithEvents grpItem As System.Windows.Forms.GroupBox
    Friend WithEvents chkItemInfoHeaderLabels As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemInfoItemData As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemInfoItemAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemInfoItemDesc As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemInfoItemReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents grpAcctSum As System.Windows.Forms.GroupBox
    Friend WithEvents chkAcctSumHeaderLabels As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcctSumItemAccount As System.Windows.Forms.CheckBox
    Friend WithEvents grpMessage As System.Windows.Forms.GroupBox
    Friend WithEvents rbMessageNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbMessageCodes As System.Windows.Forms.RadioButton
    Friend WithEvents rbMessageText As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
