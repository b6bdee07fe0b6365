Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' PO quick view settings: one check box per section the quick view can show, and how the
''' beginning and ending messages appear. OK writes them into the settings object it was given
''' (frmMain passes _POQuickViewInfo, which the next quick view uses and which is saved on close).
''' </summary>
Public Class frmPOQuickView

    ''' <summary>
    ''' The settings being edited, set once by the constructor. Load copies its values into the
    ''' controls and only btnOK_Click writes the controls back, so closing the form any other way
    ''' leaves it as it was.
    ''' </summary>
    Private _Settings As POQuickViewSettings

    ''' <summary>
    ''' This is the only constructor here, so _Settings is set before Load runs; passing Nothing
    ''' would make the With block in Load throw a NullReferenceException.
    ''' </summary>
    Public Sub New(settings As POQuickViewSettings)
        InitializeComponent()
        _Settings = settings
    End Sub

    Private Sub frmPOQuickView_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        With _Settings
            chkHeaderInfoHeaderLabels.Checked = .HeaderInfoHeaderLabels
            chkHeaderInfoHeader.Checked = .HeaderInfoHeader
            chkHeaderInfoVendorPhone.Checked = .HeaderInfoVendorPhone
            chkHeaderInfoVendorShippingInfo.Checked = .HeaderInfoVendorShippingInfo
            chkItemInfoHeaderLabels.Checked = .ItemInfoHeaderLabels
            chkItemInfoItemData.Checked = .ItemInfoItemData
            chkItemInfoItemAccount.Checked = .ItemInfoItemAccount
            chkItemInfoItemDesc.Checked = .ItemInfoItemDesc
            chkItemInfoItemReceipt.Checked = .ItemInfoItemReceipt
            chkAcctSumHeaderLabels.Checked = .AcctSumHeaderLabels
            chkAcctSumItemAccount.Checked = .AcctSumItemAccount
            ' Each button is checked only when BegEndMessage equals its value, so Codes checks
            ' rbMessageCodes alone; a value matching none of the three leaves all three unchecked.
            rbMessageNone.Checked = (.BegEndMessage = POQuickViewSettings.MessageType.None)
            rbMessageCodes.Checked = (.BegEndMessage = POQuickViewSettings.MessageType.Codes)
            rbMessageText.Checked = (.BegEndMessage = POQuickViewSettings.MessageType.Text)
        End With

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        With _Settings
            .HeaderInfoHeaderLabels = chkHeaderInfoHeaderLabels.Checked
            .HeaderInfoHeader = chkHeaderInfoHeader.Checked
            .HeaderInfoVendorPhone = chkHeaderInfoVendorPhone.Checked
            .HeaderInfoVendorShippingInfo = chkHeaderInfoVendorShippingInfo.Checked
            .ItemInfoHeaderLabels = chkItemInfoHeaderLabels.Checked
            .ItemInfoItemData = chkItemInfoItemData.Checked
            .ItemInfoItemAccount = chkItemInfoItemAccount.Checked
            .ItemInfoItemDesc = chkItemInfoItemDesc.Checked
            .ItemInfoItemReceipt = chkItemInfoItemReceipt.Checked
            .AcctSumHeaderLabels = chkAcctSumHeaderLabels.Checked
            .AcctSumItemAccount = chkAcctSumItemAccount.Checked
            ' The three tests run in order and none resets the others. If no button is checked,
            ' BegEndMessage keeps its loaded value; if more than one were checked, the later one
            ' wins (Text over Codes over None).
            If rbMessageNone.Checked Then .BegEndMessage = POQuickViewSettings.MessageType.None
            If rbMessageCodes.Checked Then .BegEndMessage = POQuickViewSettings.MessageType.Codes
            If rbMessageText.Checked Then .BegEndMessage = POQuickViewSettings.MessageType.Text
        End With

        ' Nothing else is returned, because the changes are already in _Settings.
        Me.Close()

    End Sub

End Class
