Imports MideNor

''' <summary>DisplayQuickView.CreatePOQuickViewHtml: the HTML PO quick view built from the quick view lines.</summary>
Public Class QuickViewHtmlTests

    ''' <summary>
    ''' SpecialSubType defaults to blank, and only the V1/V2 test sets it.
    ''' </summary>
    Private Function Row(type As String, subType As String, text As String, Optional special As String = "") As POQuickViewData
        Return New POQuickViewData With {.Type = type, .SubType = subType, .Text = text, .SpecialSubType = special}
    End Function

    ''' <summary>The HTML of the lines under the given PO quick view setting (modGlobal._POQuickViewInfo, restored after).</summary>
    Private Function Render(setting As String, hasData As Boolean, ParamArray lines() As POQuickViewData) As String
        ' The global is swapped for fresh settings and put back in Finally, even when rendering
        ' throws, so no test sees another test's setting.
        Dim saved = _POQuickViewInfo
        _POQuickViewInfo = New POQuickViewSettings
        _POQuickViewInfo.Initialize(setting)
        Try
            Dim qv As New DisplayQuickView
            ' The lines and the data flag go to Initialize before the HTML is built from them.
            qv.Initialize(lines, hasData)
            Return qv.CreatePOQuickViewHtml()
        Finally
            _POQuickViewInfo = saved
        End Try
    End Function

    ''' <summary>The text of a section's pre block, or Nothing when the section is left out.</summary>
    Private Function Block(html As String, section As String) As String
        ' The search text must match the generator's tag exactly, spaces and case included. The
        ' result runs from the opening tag up to, but not including, "</pre>", so it starts with
        ' the tag and is unique to its section.
        Dim start = html.IndexOf("<pre Class = """ & section & """>")
        If start < 0 Then Return Nothing
        Return html.Substring(start, html.IndexOf("</pre>", start) - start)
    End Function

    ''' <summary>
    ''' The "01"/"03" line carries a nine-character prefix that the message tests expect never to
    ''' reach the HTML.
    ''' </summary>
    Private ReadOnly Sample() As POQuickViewData = {
        Row("01", "00", "labels"), Row("01", "01", "PO 4711"), Row("01", "02", "CODE MSG"),
        Row("01", "03", "123456789TEXT MSG"), Row("01", "06", "PHONE 555-0100"),
        Row("02", "01", "ITEM ONE"), Row("03", "00", "ACCT HEADER")}

    <Fact>
    Public Sub SectionsKeptOrLeftOutBySettings()
        ' Shown: header, item data. Hidden: title labels, vendor phone/shipping, account summary labels; no messages.
        Dim html = Render("NYNNYYYYYNYN", True, Sample)
        Assert.Null(Block(html, "qvtitle"))
        Assert.Contains("PO 4711", Block(html, "header"))
        Assert.Null(Block(html, "section1"))
        Assert.Contains("ITEM ONE", Block(html, "section2"))
        Assert.Null(Block(html, "section3"))
        Assert.DoesNotContain("PHONE", html)
        Assert.DoesNotContain("ACCT HEADER", html)
    End Sub

    <Theory>
    <InlineData("C", "CODE MSG", "TEXT MSG")>
    <InlineData("T", "TEXT MSG", "CODE MSG")>
    Public Sub BeginEndMessagesAsCodesOrText(mode As String, shown As String, notShown As String)
        ' The twelfth character picks the message mode: "C" shows the "01"/"02" line and "T" shows
        ' the "01"/"03" text, both inside section2.
        Dim html = Render("YYYYYYYYYYY" & mode, True, Sample)
        Assert.Contains(shown, Block(html, "section2"))
        Assert.DoesNotContain(notShown, html)
        Assert.DoesNotContain("123456789", html)
    End Sub

    <Fact>
    Public Sub V1AndV2LinesInTheirOwnBlockBeforeTheHeader()
        ' An empty setting string still yields both blocks.
        Dim html = Render("", True, Row("01", "01", "PO 4711"), Row("01", "01", "VENDOR ONE", "V1"), Row("01", "01", "VENDOR TWO", "V2"))
        Dim v1v2 = Block(html, "v1v2"), header = Block(html, "header")
        Assert.Contains("VENDOR ONE", v1v2)
        Assert.Contains("VENDOR TWO", v1v2)
        Assert.DoesNotContain("PO 4711", v1v2)
        Assert.DoesNotContain("VENDOR", header)
        ' Each block starts with its own tag, so comparing where the two blocks begin checks that
        ' v1v2 comes first.
        Assert.True(html.IndexOf(v1v2) < html.IndexOf(header))
    End Sub

    <Fact>
    Public Sub EmptyWithoutData()
        ' With hasData False the result is empty, whatever lines are given.
        Assert.Equal("", Render("", False, Sample))
    End Sub

End Class
