''' <summary>
''' Which sections of the PO quick view are shown. Kept as the setting "POQuickPeakSettings": one
''' character per flag ("Y"/"N") in the order below, then the message type ("N", "C" or "T").
''' An empty or short setting gives the defaults: every section shown, messages as text.
''' </summary>
Public Class POQuickViewSettings

    Public Enum MessageType
        None
        Codes
        Text
    End Enum

    Public HeaderInfoHeaderLabels As Boolean = True
    Public HeaderInfoHeader As Boolean = True
    Public HeaderInfoVendorPhone As Boolean = True
    Public HeaderInfoVendorShippingInfo As Boolean = True
    Public ItemInfoHeaderLabels As Boolean = True
    Public ItemInfoItemData As Boolean = True
    Public ItemInfoItemAccount As Boolean = True
    Public ItemInfoItemDesc As Boolean = True
    Public ItemInfoItemReceipt As Boolean = True
    Public AcctSumHeaderLabels As Boolean = True
    Public AcctSumItemAccount As Boolean = True
    Public BegEndMessage As MessageType = MessageType.Text

    Private Const CFlags As Integer = 11

    Public Sub Initialize(ByVal settings As String)
        Dim s As String = If(settings, "").ToUpper
        Dim f(CFlags - 1) As Boolean
        For i As Integer = 0 To CFlags - 1
            f(i) = s.Length <= CFlags OrElse s(i) = "Y"c
        Next
        HeaderInfoHeaderLabels = f(0) : HeaderInfoHeader = f(1) : HeaderInfoVendorPhone = f(2)
        HeaderInfoVendorShippingInfo = f(3) : ItemInfoHeaderLabels = f(4) : ItemInfoItemData = f(5)
        ItemInfoItemAccount = f(6) : ItemInfoItemDesc = f(7) : ItemInfoItemReceipt = f(8)
        AcctSumHeaderLabels = f(9) : AcctSumItemAccount = f(10)
        Select Case If(s.Length > CFlags, s(CFlags), "T"c)
            Case "N"c : BegEndMessage = MessageType.None
            Case "C"c : BegEndMessage = MessageType.Codes
            Case Else : BegEndMessage = MessageType.Text
        End Select
    End Sub

    Public Overrides Function ToString() As String
        Dim f() As Boolean = {HeaderInfoHeaderLabels, HeaderInfoHeader, HeaderInfoVendorPhone, HeaderInfoVendorShippingInfo,
                              ItemInfoHeaderLabels, ItemInfoItemData, ItemInfoItemAccount, ItemInfoItemDesc, ItemInfoItemReceipt,
                              AcctSumHeaderLabels, AcctSumItemAccount}
        Return String.Concat(f.Select(Function(b) If(b, "Y", "N"))) & "NCT".Substring(CInt(BegEndMessage), 1)
    End Function

End Class

''' <summary>Font sizes of the HTML PO quick view.</summary>
Public Class POQuickViewHtmlTemplate
    Public Property BaseFontSizeInPx As Integer = 12
    Public Property TitleFontPct As Integer = 150
    Public Property HeaderFontPct As Integer = 110
    Public Property Section1FontPct As Integer = 100
    Public Property Section2FontPct As Integer = 100
    Public Property Section3FontPct As Integer = 100
    Public Property V1V2FontPct As Integer = 100
End Class
