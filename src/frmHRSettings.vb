' A modal dialog for editing shared HR queue settings: the extra-data display mode in
' _strHRQueueDataDisplay and six entries in _HRQueueDateRanges, both declared outside this form.
' On load it fills the display-mode combo from a fixed three-row table, then copies the shared
' values into the controls. OK writes the control values back and closes the dialog, while Cancel
' closes without writing, so any edits are dropped. Callers open the dialog through ShowForm.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

Public Class frmHRSettings
    ''' <summary>
    ''' Holds the code and description pairs bound to qcmbDisplayAddtl; the form builds it once on
    ''' load.
    ''' </summary>
    Dim _dtDataDisplay As New DataTable("_dtDataDisplay")

    Private Sub frmHRSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub frmHRSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")

        ' BuildDatatables must run first: InitializeData selects by value, which only finds a row
        ' once the combo has its DataSource and ValueMember.
        BuildDatatables()
        InitializeData()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        If SaveData() Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Maps each stored display code to a label: "" is Yes/No Display, "X" is Expanded Display and
    ''' "C" is Expanded Columns. It always returns Nothing, and the Load handler ignores the result.
    ''' </summary>
    Private Function BuildDatatables() As String

        With _dtDataDisplay
            .Columns.Add("Value")
            .Columns.Add("Desc")

            Dim dr As DataRow

            dr = .NewRow
            dr("Value") = ""
            dr("Desc") = "Yes/No Display"
            .Rows.Add(dr)

            dr = .NewRow
            dr("Value") = "X"
            dr("Desc") = "Expanded Display"
            .Rows.Add(dr)

            dr = .NewRow
            dr("Value") = "C"
            dr("Desc") = "Expanded Columns"
            .Rows.Add(dr)
        End With

        qcmbDisplayAddtl.DataSource = _dtDataDisplay
        qcmbDisplayAddtl.DisplayMember = "Desc"
        qcmbDisplayAddtl.ValueMember = "Value"
        ' Starts on the Yes/No row, the empty code, until InitializeData applies the stored
        ' choice.
        qcmbDisplayAddtl.SelectedValue = ""


        Return Nothing

    End Function

    ''' <summary>
    ''' Entries 0 and 1 only carry an enabled flag. Entries 2 to 5 feed the four editable ranges, so
    ''' entry 2 fills the Range1 controls and entry 5 fills the Range4 controls.
    ''' </summary>
    Private Sub InitializeData()
        qcmbDisplayAddtl.SelectedValue = _strHRQueueDataDisplay

        qchkToday.Checked = _HRQueueDateRanges(0).RangeEnabled

        qchkBeforeToday.Checked = _HRQueueDateRanges(1).RangeEnabled

        qchkRange1.Checked = _HRQueueDateRanges(2).RangeEnabled
        qtxtDateRange1From.Text = _HRQueueDateRanges(2).RangeFrom
        qtxtDateRange1To.Text = _HRQueueDateRanges(2).RangeTo
        qtxtDateRange1Desc.Text = _HRQueueDateRanges(2).RangeDesc

        qchkRange2.Checked = _HRQueueDateRanges(3).RangeEnabled
        qtxtDateRange2From.Text = _HRQueueDateRanges(3).RangeFrom
        qtxtDateRange2To.Text = _HRQueueDateRanges(3).RangeTo
        qtxtDateRange2Desc.Text = _HRQueueDateRanges(3).RangeDesc

        qchkRange3.Checked = _HRQueueDateRanges(4).RangeEnabled
        qtxtDateRange3From.Text = _HRQueueDateRanges(4).RangeFrom
        qtxtDateRange3To.Text = _HRQueueDateRanges(4).RangeTo
        qtxtDateRange3Desc.Text = _HRQueueDateRanges(4).RangeDesc

        qchkRange4.Checked = _HRQueueDateRanges(5).RangeEnabled
        qtxtDateRange4From.Text = _HRQueueDateRanges(5).RangeFrom
        qtxtDateRange4To.Text = _HRQueueDateRanges(5).RangeTo
        qtxtDateRange4Desc.Text = _HRQueueDateRanges(5).RangeDesc

    End Sub
    ''' <summary>
    ''' Copies every control back in the same index layout that InitializeData reads. The range text
    ''' is stored exactly as typed, and the function always returns True, so OK always closes the
    ''' form.
    ''' </summary>
    Private Function SaveData() As Boolean

        _strHRQueueDataDisplay = qcmbDisplayAddtl.SelectedValue.ToString

        _HRQueueDateRanges(0).RangeEnabled = qchkToday.Checked

        _HRQueueDateRanges(1).RangeEnabled = qchkBeforeToday.Checked

        _HRQueueDateRanges(2).RangeEnabled = qchkRange1.Checked
        _HRQueueDateRanges(2).RangeFrom = qtxtDateRange1From.Text
        _HRQueueDateRanges(2).RangeTo = qtxtDateRange1To.Text
        _HRQueueDateRanges(2).RangeDesc = qtxtDateRange1Desc.Text

        _HRQueueDateRanges(3).RangeEnabled = qchkRange2.Checked
        _HRQueueDateRanges(3).RangeFrom = qtxtDateRange2From.Text
        _HRQueueDateRanges(3).RangeTo = qtxtDateRange2To.Text
        _HRQueueDateRanges(3).RangeDesc = qtxtDateRange2Desc.Text

        _HRQueueDateRanges(4).RangeEnabled = qchkRange3.Checked
        _HRQueueDateRanges(4).RangeFrom = qtxtDateRange3From.Text
        _HRQueueDateRanges(4).RangeTo = qtxtDateRange3To.Text
        _HRQueueDateRanges(4).RangeDesc = qtxtDateRange3Desc.Text

        _HRQueueDateRanges(5).RangeEnabled = qchkRange4.Checked
        _HRQueueDateRanges(5).RangeFrom = qtxtDateRange4From.Text
        _HRQueueDateRanges(5).RangeTo = qtxtDateRange4To.Text
        _HRQueueDateRanges(5).RangeDesc = qtxtDateRange4Desc.Text

        Return True
    End Function
    ''' <summary>
    ''' If sender is a window, it becomes the dialog's owner. Otherwise the dialog opens with no
    ''' explicit owner. Either way, the call blocks until the dialog closes.
    ''' </summary>
    Friend Sub ShowForm(sender As Object)

        Dim win32Owner As IWin32Window = Nothing
        win32Owner = TryCast(sender, IWin32Window)
        If win32Owner IsNot Nothing Then
            Me.ShowDialog(win32Owner)
        Else
            Me.ShowDialog()
        End If
    End Sub

    Private Sub frmHRSettings_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
End Class
