' Builds purchase order and requisition quick views, plus an HR request quick view, and shows each
' one through a single shared InstaPrint preview component. For the PO views, callers first pass
' the entries and a has-data flag to Initialize, then call CreatePOQuickView. When the POQVLO user
' setting is non-blank, CreatePOQuickView first has CreatePOQuickViewHtml render the entries as
' styled HTML, then writes the same entries as plain text lines and shows the preview. Both PO
' builders read the entries in order, choose lines by their Type and SubType codes and by
' per-section flags in _POQuickViewInfo, and collect four kinds of message lines up front so each
' group can be emitted once at a later point. HTML font sizes come from a template shared by all
' instances and loaded once from user security settings, while CreateHRWFQuickView fetches one HR
' request from a web API and previews its fields as name=value lines.
Imports TELTANORSystem.TELTANORNetBase

Friend Class DisplayQuickView
    ''' <summary>
    ''' Preview component reused by every builder in this class. Each builder clears its text before
    ''' adding lines, and FileSaveLocation is given a per-user temp folder whenever it is blank.
    ''' </summary>
    Friend WithEvents inpMain As New TELTANORSystem.TELTANORInstaPrint

    'Quick View Arrays.
    Private _POQuickViewText() As POQuickViewData = Nothing   ' ARRAY TO DISPLAY PO QUICKVIEW INFO
    ''' <summary>
    ''' Gates both PO builders. When False, CreatePOQuickView shows a no-data message and
    ''' CreatePOQuickViewHtml returns an empty string, though both still scan the entry array for
    ''' messages first.
    ''' </summary>
    Private _booPOQuickViewHasData As Boolean = False
    ''' <summary>
    ''' Shared by all instances and filled once by the shared constructor, so every later HTML
    ''' render uses these values. It holds a pixel base size for the body and, for each section
    ''' class, a percentage of that base.
    ''' </summary>
    Private Shared _template As New POQuickViewHtmlTemplate   'Used to store settings being used for the PO Quick View HTML Template.

    ''' <summary>
    ''' Runs once, before the class is first used. On Error Resume Next makes a setting that fails
    ''' to read skip only its own assignment, so that template property keeps its prior value while
    ''' the remaining settings are still copied.
    ''' </summary>
    Shared Sub New()
        'Set the template values to the user sec values.
        On Error Resume Next
        With _template
            .BaseFontSizeInPx = UserSecurityManager.USERSEC_POQVLO.BaseFontSizeInPx
            .TitleFontPct = UserSecurityManager.USERSEC_POQVLO.TitleFontPct
            .HeaderFontPct = UserSecurityManager.USERSEC_POQVLO.HeaderFontPct
            .Section1FontPct = UserSecurityManager.USERSEC_POQVLO.Section1FontPct
            .Section2FontPct = UserSecurityManager.USERSEC_POQVLO.Section2FontPct
            .Section3FontPct = UserSecurityManager.USERSEC_POQVLO.Section3FontPct
            .V1V2FontPct = UserSecurityManager.USERSEC_POQVLO.V1V2FontPct
        End With
    End Sub

    ''' <summary>
    ''' Stores the entries and the has-data flag for the PO builders. Arrays are reference types, so
    ''' the field holds the same array instance the caller passed. Must run before CreatePOQuickView
    ''' or CreatePOQuickViewHtml, because both take UBound of this array, and UBound on Nothing
    ''' raises an error.
    ''' </summary>
    Public Sub Initialize(ByRef POQuickViewText() As POQuickViewData, ByRef booPOQuickViewHasData As Boolean)
        _POQuickViewText = POQuickViewText
        _booPOQuickViewHasData = booPOQuickViewHasData
    End Sub

    ''' <summary>
    ''' Leaves the PO entry array as Nothing, so the PO builders cannot be used after only this
    ''' overload. The HR request view does not read the entries.
    ''' </summary>
    Public Sub Initialize()
        'Nothing to do.
    End Sub

    ''' <summary>
    ''' Fetches one HR request for the user's DiNo and strReqNo and previews its fields as
    ''' name=value text. When no record comes back, request stays Nothing and the method ends
    ''' without showing anything.
    ''' </summary>
    Public Sub CreateHRWFQuickView(strReqNo As String)
        ' A folder set earlier by a caller is kept; only a missing or blank location falls back to
        ' the per-user temp folder.
        If inpMain.FileSaveLocation Is Nothing OrElse inpMain.FileSaveLocation.Trim = "" Then
            inpMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        End If
        Dim sMessage As String = ""
        Dim request As TELTANORNetRestClients.DTO.HRSPay.HrrqRequestDto = Nothing
        ' GetSingleRecord fills request through its ByRef argument from a route built from the
        ' user's DiNo and the request number, for example /HrrqRequests/{DiNo}/{strReqNo}. The
        ' Nothing check below decides whether anything is shown.
        Dim bSuccess = New TELTANORNetRestClients.WebApiSyncCalls(Of TELTANORNetRestClients.DTO.HRSPay.HrrqRequestDto)().GetSingleRecord(String.Format("/HrrqRequests/{0}/{1}", TELTANORClass.UserDiNo, strReqNo), request, sMessage)
        If request IsNot Nothing Then
            Dim sb As New System.Text.StringBuilder
            ' Each field becomes one name=value line. The & operator treats a Nothing operand as
            ' an empty string, so a missing field gives a line such as "Descr=" rather than an
            ' error.
            sb.AppendLine("AuditDate=" & request.AuditDate)
            sb.AppendLine("AuditId=" & request.AuditId)
            sb.AppendLine("AuditId=" & request.AuditId)
            sb.AppendLine("AuditTime=" & request.AuditTime)
            sb.AppendLine("Descr=" & request.Descr)
            sb.AppendLine("DiNo=" & request.DiNo)
            sb.AppendLine("FunctionId=" & request.FunctionId)
            sb.AppendLine("LastActionDate=" & request.LastActionDate)
            sb.AppendLine("LastChgDate=" & request.LastChgDate)
            sb.AppendLine("MiscFlag01=" & request.MiscFlag01)
            sb.AppendLine("MiscFlag02=" & request.MiscFlag02)
            sb.AppendLine("MiscFlag03=" & request.MiscFlag03)
            sb.AppendLine("MiscFlag04=" & request.MiscFlag04)
            sb.AppendLine("MiscFlag05=" & request.MiscFlag05)
            sb.AppendLine("MiscFlag06=" & request.MiscFlag06)
            sb.AppendLine("MiscFlag07=" & request.MiscFlag07)
            sb.AppendLine("MiscFlag08=" & request.MiscFlag08)
            sb.AppendLine("MiscFlag09=" & request.MiscFlag09)
            sb.AppendLine("MiscFlag10=" & request.MiscFlag10)
            sb.AppendLine("ReferenceValue=" & request.ReferenceValue)
            sb.AppendLine("RequestUserId=" & request.RequestUserId)
            sb.AppendLine("WfReqNo=" & request.WfReqNo)
            sb.AppendLine("YrNo=" & request.YrNo)
            Dim sQuickViewText As String = sb.ToString()

            ' Clears any earlier quick view, then passes the whole multi-line block in a single
            ' AddLine call, using the same 0 argument the PO view uses for each of its lines.
            inpMain.ClearText()
            inpMain.AddLine(sQuickViewText, 0)

            ' An error raised while showing the preview is shown to the user here; it does not reach
            ' the caller.
            Try
                inpMain.ShowInstaPrint(True)   ' DISPLAY QV IN PREVIEW WINDOW
            Catch eX As Exception
                MsgBox(eX.Message, MsgBoxStyle.OkOnly, "HR Request")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Produces the PO quick view on inpMain in two forms, HTML when the POQVLO setting is present
    ''' and plain text lines in every case, then shows the preview. Text lines are emitted in entry
    ''' order, and each one is gated by its section flag in _POQuickViewInfo.
    ''' </summary>
    Public Sub CreatePOQuickView()
        ' Characters 1 to 70 of the POQVLO user security record decide whether the HTML form is
        ' built; if they are blank, only the plain text form is supplied. CreatePOQuickViewHtml
        ' clears inpMain's text, and the plain text lines below are added after that call.
        If Trim(TELTANORClass.ProcessRequestForUSERSEC("POQVLO", 1, 70)) <> "" Then
            inpMain.HTMLText = CreatePOQuickViewHtml()
        End If
        If inpMain.FileSaveLocation Is Nothing OrElse inpMain.FileSaveLocation.Trim = "" Then
            inpMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        End If

        ' The four message lists are collected before the main pass because they are printed where
        ' the first item entry or first account summary entry appears, not where their own entries
        ' sit. Each list starts as Nothing with a max index of -1 and stays Nothing if no entry of
        ' its kind exists.
        Dim strPOQVCodeMsg() As String = Nothing: Dim intPOQVCodeMsgMax As Integer = -1
        Dim strPOQVMsg() As String = Nothing: Dim intPOQVMsgMax As Integer = -1
        Dim strPOQVMsgCode() As String = Nothing: Dim intPOQVMsgCodeMax As Integer = -1
        Dim strPOQVTextMsg() As String = Nothing: Dim intPOQVTextMsgMax As Integer = -1
        ' Type 01 SubType 02 and 03 feed the beginning/end messages as codes and as text, and
        ' SubType 04 and 05 feed the account summary messages the same way. An entry can match at
        ' most one of the four tests.
        For i = 0 To UBound(_POQuickViewText)
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "02" Then ' ADD CODE FOR BEG/END MESSAGE LOGIC
                intPOQVCodeMsgMax = intPOQVCodeMsgMax + 1
                ' ReDim Preserve makes the list one slot larger on each match and keeps the
                ' earlier items, so each list ends with exactly one slot per matching entry.
                ReDim Preserve strPOQVCodeMsg(intPOQVCodeMsgMax)
                strPOQVCodeMsg(intPOQVCodeMsgMax) = _POQuickViewText(i).Text
            End If
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "03" Then
                intPOQVMsgMax = intPOQVMsgMax + 1
                ReDim Preserve strPOQVMsg(intPOQVMsgMax)
                ' Text messages keep only characters 10 to 69 of the entry, since Mid is 1-based,
                ' dropping the first nine. An entry of 9 characters or fewer gives an empty
                ' string, and a shorter entry gives whatever follows position 9.
                strPOQVMsg(intPOQVMsgMax) = Mid(_POQuickViewText(i).Text, 10, 60)
            End If
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "04" Then
                intPOQVMsgCodeMax = intPOQVMsgCodeMax + 1
                ReDim Preserve strPOQVMsgCode(intPOQVMsgCodeMax)
                strPOQVMsgCode(intPOQVMsgCodeMax) = _POQuickViewText(i).Text
            End If
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "05" Then
                intPOQVTextMsgMax = intPOQVTextMsgMax + 1
                ReDim Preserve strPOQVTextMsg(intPOQVTextMsgMax)
                strPOQVTextMsg(intPOQVTextMsgMax) = Mid(_POQuickViewText(i).Text, 10, 60)
            End If
        Next i
        If _booPOQuickViewHasData Then
            inpMain.ClearText()
            Dim iLoop As Integer = 0
            ' These flags make each message block run once and control the blank-line separators
            ' between repeated items and between repeated account summary headers.
            Dim booBegProcessed As Boolean, booItemLabelsProcessed As Boolean, booAcctSumLabelsProcessed As Boolean
            Dim booHeaderLblPrinted As Boolean, booAcctSumLblPrinted As Boolean
            Dim booHeaderDataPrinted As Boolean
            ' Lines are emitted in entry order, so section order in the text form follows the
            ' order of the entries, whereas the HTML form regroups them into fixed sections.
            For iLoop = 0 To UBound(_POQuickViewText)
                'HEADER INFO LABELS
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "00" Then
                    ' The plain text title is indented with leading spaces, while the HTML form
                    ' centers its title through CSS. A blank line follows the title.
                    If _POQuickViewInfo.HeaderInfoHeaderLabels Then
                        inpMain.AddLine("                                PO/REQ Quick View", 0)
                        inpMain.AddLine("", 0)
                    End If
                End If
                'HEADER INFO HEADER 06/30/2015 start
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "01" Then
                    ' Header, phone and shipping lines are passed through in entry order, each
                    ' only when its flag is on.
                    If _POQuickViewInfo.HeaderInfoHeader Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
                'HEADER INFO VENDOR PHONE
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "06" Then
                    If _POQuickViewInfo.HeaderInfoVendorPhone Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
                'HEADER INFO VENDOR SHIPPING
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "07" Then
                    If _POQuickViewInfo.HeaderInfoVendorShippingInfo Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If

                'BEG/END MESSAGE
                If booBegProcessed = False And _POQuickViewText(iLoop).Type = "02" Then
                    ' Runs on the first Type 02 entry of any SubType, before that entry's own item
                    ' line is handled, so the beginning/end messages appear directly above the
                    ' item section. The BegEndMessage setting chooses code lines or trimmed text
                    ' lines; for any other setting, only the trailing blank line is added.
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Codes Then
                        If Not booHeaderLblPrinted Then
                            inpMain.AddLine("", 0)
                            booHeaderLblPrinted = True
                        End If
                        ' UBound on a list that is still Nothing raises an error, and the empty
                        ' Catch absorbs it, so no message lines print when none were collected.
                        Try
                            For i = 0 To UBound(strPOQVCodeMsg)

                                inpMain.AddLine(strPOQVCodeMsg(i), 0)
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Text Then
                        If Not booHeaderLblPrinted Then
                            inpMain.AddLine("", 0)
                            booHeaderLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVMsg)

                                inpMain.AddLine(strPOQVMsg(i), 0)
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    ' The blank line after the messages is added whether or not any messages
                    ' printed. booBegProcessed keeps this block from running again for later Type
                    ' 02 entries.
                    inpMain.AddLine("", 0)
                    booBegProcessed = True
                End If
                'ITEM INFO HEADER LABELS
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "00" Then
                    ' Item labels, accounts, descriptions and receipts each print in entry order
                    ' under their own flag, with no blank lines between them.
                    If _POQuickViewInfo.ItemInfoHeaderLabels Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
                'ITEM INFO DATA
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "01" Then
                    If _POQuickViewInfo.ItemInfoItemData Then
                        ' Every item data line after the first is preceded by a blank line, which
                        ' separates consecutive items. The first item follows the labels directly.
                        If booItemLabelsProcessed Then inpMain.AddLine("", 0)
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                        booItemLabelsProcessed = True
                    End If
                End If
                'ITEM INFO ACCOUNT
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "02" Then
                    If _POQuickViewInfo.ItemInfoItemAccount Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
                'ITEM INFO DESCRIPTION
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "03" Then
                    If _POQuickViewInfo.ItemInfoItemDesc Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
                'ITEM INFO RECEIPT
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "04" Then
                    If _POQuickViewInfo.ItemInfoItemReceipt Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
                'ACCT SUM MESSAGES
                If booAcctSumLabelsProcessed = False And _POQuickViewText(iLoop).Type = "03" Then
                    ' The first Type 03 entry triggers the account summary messages, using the
                    ' 01/04 codes or the 01/05 trimmed text under the same BegEndMessage setting
                    ' that governs the beginning/end messages.
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Codes Then
                        If Not booAcctSumLblPrinted Then
                            inpMain.AddLine("", 0)
                            booAcctSumLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVMsgCode)

                                inpMain.AddLine(strPOQVMsgCode(i), 0)
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Text Then
                        If Not booAcctSumLblPrinted Then
                            inpMain.AddLine("", 0)
                            booAcctSumLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVTextMsg)

                                inpMain.AddLine(strPOQVTextMsg(i), 0)
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    ' As with the beginning/end block, a closing blank line is always added, and
                    ' the flag keeps the block to a single run.
                    inpMain.AddLine("", 0)
                    booAcctSumLabelsProcessed = True
                End If
                'ACCT SUM HEADER LABELS
                If _POQuickViewText(iLoop).Type = "03" And _POQuickViewText(iLoop).SubType = "00" Then          ' acct sum header
                    If _POQuickViewInfo.AcctSumHeaderLabels Then
                        ' A blank line goes before every account summary header except the first,
                        ' separating repeated headers.
                        If booHeaderDataPrinted Then
                            inpMain.AddLine("", 0)
                        End If
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                        booHeaderDataPrinted = True
                    End If
                End If
                'ACCT SUM ITEM ACCOUNTS
                If _POQuickViewText(iLoop).Type = "03" And _POQuickViewText(iLoop).SubType = "01" Then
                    ' Account lines under a summary header print directly after it with no
                    ' spacing.
                    If _POQuickViewInfo.AcctSumItemAccount Then
                        inpMain.AddLine(_POQuickViewText(iLoop).Text, 0)
                    End If
                End If
            Next iLoop
            ' Errors raised while showing the preview are reported in a message box and do not
            ' reach the caller.
            Try
                inpMain.ShowInstaPrint(False)   ' DISPLAY QV IN PREVIEW WINDOW
            Catch eX As Exception
                MsgBox(eX.Message, MsgBoxStyle.OkOnly, "Purchase Order Quick View")
            End Try
        Else
            ' This branch is reached only after the message scan above has run, so the entry array
            ' must be set even when the flag is False.
            MsgBox("There was no data found to print.", MsgBoxStyle.OkOnly, "Purchase Order Quick View")
        End If

    End Sub

    ''' This function is responsible for turning the PO Quick View Data array into HTML.
    ''' This function is called by CreatePOQuickView() when creating a quick view to print.
    ''' The resulting HTML is passed into InstaPrint and adjusted using the global template object.
    Public Function CreatePOQuickViewHtml() As String
        ' Sets the default folder here as well, so a direct caller of this function gets the same
        ' save location as CreatePOQuickView.
        If inpMain.FileSaveLocation Is Nothing OrElse inpMain.FileSaveLocation.Trim = "" Then
            inpMain.FileSaveLocation = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        End If

        ' Message lists are gathered exactly as in CreatePOQuickView. The two scans must stay in
        ' step for the HTML and text forms to show the same messages.
        Dim strPOQVCodeMsg() As String = Nothing : Dim intPOQVCodeMsgMax As Integer = -1
        Dim strPOQVMsg() As String = Nothing : Dim intPOQVMsgMax As Integer = -1
        Dim strPOQVMsgCode() As String = Nothing : Dim intPOQVMsgCodeMax As Integer = -1
        Dim strPOQVTextMsg() As String = Nothing : Dim intPOQVTextMsgMax As Integer = -1

        For i As Integer = 0 To UBound(_POQuickViewText)
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "02" Then ' ADD CODE FOR BEG/END MESSAGE LOGIC
                intPOQVCodeMsgMax = intPOQVCodeMsgMax + 1
                ReDim Preserve strPOQVCodeMsg(intPOQVCodeMsgMax)
                strPOQVCodeMsg(intPOQVCodeMsgMax) = _POQuickViewText(i).Text
            End If
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "03" Then
                intPOQVMsgMax = intPOQVMsgMax + 1
                ReDim Preserve strPOQVMsg(intPOQVMsgMax)
                strPOQVMsg(intPOQVMsgMax) = Mid(_POQuickViewText(i).Text, 10, 60)
            End If
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "04" Then
                intPOQVMsgCodeMax = intPOQVMsgCodeMax + 1
                ReDim Preserve strPOQVMsgCode(intPOQVMsgCodeMax)
                strPOQVMsgCode(intPOQVMsgCodeMax) = _POQuickViewText(i).Text
            End If
            If _POQuickViewText(i).Type = "01" And _POQuickViewText(i).SubType = "05" Then
                intPOQVTextMsgMax = intPOQVTextMsgMax + 1
                ReDim Preserve strPOQVTextMsg(intPOQVTextMsgMax)
                strPOQVTextMsg(intPOQVTextMsgMax) = Mid(_POQuickViewText(i).Text, 10, 60)
            End If

        Next i
        ' With no data the result is an empty string, which CreatePOQuickView assigns to HTMLText
        ' as is.
        If _booPOQuickViewHasData Then

            ' Clears the component's text even though this function only returns HTML.
            ' CreatePOQuickView adds its text lines after calling this function, so that call
            ' order matters there.
            inpMain.ClearText()
            Dim iLoop As Integer = 0
            Dim booBegProcessed As Boolean, booItemLabelsProcessed As Boolean, booAcctSumLabelsProcessed As Boolean
            Dim booHeaderLblPrinted As Boolean, booAcctSumLblPrinted As Boolean
            Dim booHeaderDataPrinted As Boolean

            ' The style block ties the layout to _template: the body sets a monospace font,
            ' centered text and a pixel size, and each class sets a percentage of that size. For
            ' example, with a base of 12 and a TitleFontPct of 150, the title renders at 18px.
            Dim instaHTML As New Text.StringBuilder 'Used to store the resulting HTML.
            With instaHTML
                .AppendLine("<!DOCTYPE html>")
                .AppendLine("<html>")
                .AppendLine("<head>")
                .AppendLine("<style>")
                .AppendLine("body {")
                .AppendLine("font-family: monospace;")
                .AppendLine("text-align: center;")
                .AppendLine(String.Format("font-size: {0}px;", _template.BaseFontSizeInPx))
                .AppendLine("}")
                .AppendLine(".qvtitle{")
                .AppendLine("text-align: inherit;")
                .AppendLine("font-family:inherit;")
                .AppendLine("font-weight: bold;")
                .AppendLine(String.Format("font-size: {0}%;", _template.TitleFontPct))
                .AppendLine("}")
                .AppendLine(".v1v2{")
                .AppendLine("text-align: inherit;")
                .AppendLine("font-family:inherit;")
                .AppendLine(String.Format("font-size: {0}%;", _template.V1V2FontPct))
                .AppendLine("}")
                .AppendLine(".header{")
                .AppendLine("text-align: inherit;")
                .AppendLine("font-family:inherit;")
                .AppendLine(String.Format("font-size: {0}%;", _template.HeaderFontPct))
                .AppendLine("}")
                .AppendLine(".section1{")
                .AppendLine("text-align: inherit;")
                .AppendLine("font-family:inherit;")
                .AppendLine(String.Format("font-size: {0}%;", _template.Section1FontPct))
                .AppendLine("}")
                .AppendLine(".section2{")
                .AppendLine("text-align: inherit;")
                .AppendLine("font-family:inherit;")
                .AppendLine(String.Format("font-size: {0}%;", _template.Section2FontPct))
                .AppendLine("}")
                .AppendLine(".section3{")
                .AppendLine("text-align: inherit;")
                .AppendLine("font-family:inherit;")
                .AppendLine(String.Format("font-size: {0}%;", _template.Section3FontPct))
                .AppendLine("}")
                .AppendLine("</style>")
                .AppendLine("</head>")
                .AppendLine("<body>")
            End With

            ' Separate buffers let lines be sorted into sections while the entries are read in
            ' order. The sections are then written in a fixed order below, wherever their entries
            ' fell. Phone and shipping lines share one buffer, and message lines join the item
            ' buffer.
            Dim sVendorPhoneDataLine As New Text.StringBuilder
            Dim sItemInfoDataLine As New Text.StringBuilder
            Dim sAcctSumDataLine As New Text.StringBuilder
            Dim sHeaderInfoLabelLine As New Text.StringBuilder
            Dim sHeaderInfoDataLine As New Text.StringBuilder
            Dim sV1V2Lines As New Text.StringBuilder


            For iLoop = 0 To UBound(_POQuickViewText)
                'HEADER INFO LABELS
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "00" Then
                    If _POQuickViewInfo.HeaderInfoHeaderLabels Then
                        ' No leading padding is needed here, because the body style centers the
                        ' title.
                        sHeaderInfoLabelLine.AppendLine("PO/REQ Quick View")
                        sHeaderInfoLabelLine.AppendLine("")
                    End If
                End If
                'HEADER INFO HEADER 06/30/2015 start
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "01" Then
                    If _POQuickViewInfo.HeaderInfoHeader Then
                        ' Header lines whose SpecialSubType is V1 or V2 go into their own block
                        ' sized by V1V2FontPct; all other header lines go to the header block.
                        If _POQuickViewText(iLoop).SpecialSubType = "V1" Or _POQuickViewText(iLoop).SpecialSubType = "V2" Then
                            sV1V2Lines.AppendLine(_POQuickViewText(iLoop).Text)
                        Else
                            sHeaderInfoDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                        End If
                    End If
                End If
                'HEADER INFO VENDOR PHONE
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "06" Then
                    If _POQuickViewInfo.HeaderInfoVendorPhone Then
                        sVendorPhoneDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If
                'HEADER INFO VENDOR SHIPPING
                If _POQuickViewText(iLoop).Type = "01" And _POQuickViewText(iLoop).SubType = "07" Then
                    If _POQuickViewInfo.HeaderInfoVendorShippingInfo Then
                        sVendorPhoneDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If

                'BEG/END MESSAGE
                If booBegProcessed = False And _POQuickViewText(iLoop).Type = "02" Then
                    ' This is the same single-run message block as in the text form, written into
                    ' the item buffer. It runs before any item line is appended, so the messages
                    ' open section2.
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Codes Then ' Show Codes
                        If Not booHeaderLblPrinted Then
                            sItemInfoDataLine.AppendLine("")
                            booHeaderLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVCodeMsg)

                                sItemInfoDataLine.AppendLine(strPOQVCodeMsg(i))
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Text Then
                        If Not booHeaderLblPrinted Then
                            sItemInfoDataLine.AppendLine("")
                            booHeaderLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVMsg)

                                sItemInfoDataLine.AppendLine(strPOQVMsg(i))
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    sItemInfoDataLine.AppendLine("")
                    booBegProcessed = True
                End If
                'ITEM INFO HEADER LABELS
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "00" Then
                    If _POQuickViewInfo.ItemInfoHeaderLabels Then
                        sItemInfoDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If
                'ITEM INFO DATA
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "01" Then
                    If _POQuickViewInfo.ItemInfoItemData Then
                        ' A blank line separates each item after the first, as in the text form.
                        If booItemLabelsProcessed Then sItemInfoDataLine.AppendLine("")
                        sItemInfoDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                        booItemLabelsProcessed = True
                    End If
                End If
                'ITEM INFO ACCOUNT
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "02" Then
                    If _POQuickViewInfo.ItemInfoItemAccount Then
                        sItemInfoDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If
                'ITEM INFO DESCRIPTION
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "03" Then
                    If _POQuickViewInfo.ItemInfoItemDesc Then
                        sItemInfoDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If
                'ITEM INFO RECEIPT
                If _POQuickViewText(iLoop).Type = "02" And _POQuickViewText(iLoop).SubType = "04" Then
                    If _POQuickViewInfo.ItemInfoItemReceipt Then
                        sItemInfoDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If
                'ACCT SUM MESSAGES
                If booAcctSumLabelsProcessed = False And _POQuickViewText(iLoop).Type = "03" Then
                    ' On the first Type 03 entry, the account summary messages are placed at the
                    ' start of section3, before any summary header or account line.
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Codes Then ' Show Codes
                        If Not booAcctSumLblPrinted Then
                            sAcctSumDataLine.AppendLine("")
                            booAcctSumLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVMsgCode)

                                sAcctSumDataLine.AppendLine(strPOQVMsgCode(i))
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    If _POQuickViewInfo.BegEndMessage = POQuickViewSettings.MessageType.Text Then
                        If Not booAcctSumLblPrinted Then
                            sAcctSumDataLine.AppendLine("")
                            booAcctSumLblPrinted = True
                        End If
                        Try
                            For i = 0 To UBound(strPOQVTextMsg)

                                sAcctSumDataLine.AppendLine(strPOQVTextMsg(i))
                            Next i
                        Catch ex As Exception
                            'No Operation
                        End Try
                    End If
                    ' The trailing separator is always appended; on its own it leaves the buffer
                    ' whitespace-only, which the emptiness checks below treat as no content.
                    sAcctSumDataLine.AppendLine("")
                    booAcctSumLabelsProcessed = True
                End If
                'ACCT SUM HEADER LABELS
                If _POQuickViewText(iLoop).Type = "03" And _POQuickViewText(iLoop).SubType = "00" Then          ' acct sum header
                    If _POQuickViewInfo.AcctSumHeaderLabels Then
                        If booHeaderDataPrinted Then
                            sAcctSumDataLine.AppendLine("")
                        End If
                        sAcctSumDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                        booHeaderDataPrinted = True
                    End If
                End If
                'ACCT SUM ITEM ACCOUNTS
                If _POQuickViewText(iLoop).Type = "03" And _POQuickViewText(iLoop).SubType = "01" Then
                    If _POQuickViewInfo.AcctSumItemAccount Then
                        sAcctSumDataLine.AppendLine(_POQuickViewText(iLoop).Text)
                    End If
                End If
            Next iLoop

            ' Each section is HTML-encoded as a whole, so characters such as <, > and & in the
            ' data display literally instead of being read as markup. Line breaks survive
            ' encoding, and the pre elements below show them along with the column spacing.
            Dim strHeaderInfoLabelLine As String = Net.WebUtility.HtmlEncode(sHeaderInfoLabelLine.ToString)
            Dim strHeaderInfoDataLine As String = Net.WebUtility.HtmlEncode(sHeaderInfoDataLine.ToString)
            Dim strVendorPhoneDataLine As String = Net.WebUtility.HtmlEncode(sVendorPhoneDataLine.ToString)
            Dim strItemInfoDataLine As String = Net.WebUtility.HtmlEncode(sItemInfoDataLine.ToString)
            Dim strAcctSumDataLine As String = Net.WebUtility.HtmlEncode(sAcctSumDataLine.ToString)
            Dim strV1V2Lines As String = Net.WebUtility.HtmlEncode(sV1V2Lines.ToString)

            ' A section is written only if it contains visible text. A buffer holding only blank
            ' lines, such as message separators with nothing between them, counts as whitespace
            ' and is left out.
            If Not String.IsNullOrWhiteSpace(strHeaderInfoLabelLine) Then
                With instaHTML
                    .AppendLine("<div>")
                    .AppendLine("<pre Class = ""qvtitle"">")
                    .AppendLine(strHeaderInfoLabelLine)
                    .AppendLine("</pre>")
                    .AppendLine("</div>")
                End With
            End If
            ' V1/V2 lines are placed between the title and the other header lines, whatever their
            ' position among the entries.
            If Not String.IsNullOrWhiteSpace(strV1V2Lines) Then
                With instaHTML
                    .AppendLine("<div>")
                    .AppendLine("<pre Class = ""v1v2"">")
                    .AppendLine(strV1V2Lines)
                    .AppendLine("</pre>")
                    .AppendLine("</div>")
                End With
            End If
            If Not String.IsNullOrWhiteSpace(strHeaderInfoDataLine) Then
                With instaHTML
                    .AppendLine("<div>")
                    .AppendLine("<pre Class = ""header"">")
                    .AppendLine(strHeaderInfoDataLine)
                    .AppendLine("</pre>")
                    .AppendLine("</div>")
                End With
            End If
            ' Phone and shipping lines share section1 and its font size.
            If Not String.IsNullOrWhiteSpace(strVendorPhoneDataLine) Then
                With instaHTML
                    .AppendLine("<div>")
                    .AppendLine("<pre Class = ""section1"">")
                    .AppendLine(strVendorPhoneDataLine)
                    .AppendLine("</pre>")
                    .AppendLine("</div>")
                End With
            End If
            If Not String.IsNullOrWhiteSpace(strItemInfoDataLine) Then
                With instaHTML
                    .AppendLine("<div>")
                    .AppendLine("<pre Class = ""section2"">")
                    .AppendLine(strItemInfoDataLine)
                    .AppendLine("</pre>")
                    .AppendLine("</div>")
                End With
            End If
            If Not String.IsNullOrWhiteSpace(strAcctSumDataLine) Then
                With instaHTML
                    .AppendLine("<div>")
                    .AppendLine("<pre Class = ""section3"">")
                    .AppendLine(strAcctSumDataLine)
                    .AppendLine("</pre>")
                    .AppendLine("</div>")
                End With
            End If
            ' Closing tags are added only in the has-data branch, so the only other result is the
            ' empty string below.
            With instaHTML
                .AppendLine("</body>")
                .AppendLine("</html>")
            End With

            ' Sections always appear in this order: title, V1/V2, header, section1, section2,
            ' section3.
            Return instaHTML.ToString 'Return the resulting HTML.
        Else
            Return String.Empty
        End If
    End Function
End Class
