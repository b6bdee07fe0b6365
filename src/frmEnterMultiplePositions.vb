' Lets the user type several position numbers for one district and year in a grid, checks each one
' against the server, and keeps the accepted numbers zero-padded in _PositionNumbers. The
' constructor stores the district, year and row count. Load builds the grid columns, then adds one
' row per position. OK validates the rows and closes the form only when every non-blank number
' passes. Form size and placement are saved on closing and restored on loading through the same
' empty settings key.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures

Public Class frmEnterMultiplePositions

    Private _District As String = ""
    Private _Year As String = ""
    Private _NumberOfPostions As Integer = 1
    Private _PositionCol As New TELTANORSystem.GUI.Controls.TELTANORTextBoxColumn

    ''' <summary>
    ''' Column indexes match the order in which FormatMainGrid adds the columns: "Line" first, then
    ''' _PositionCol.
    ''' </summary>
    Private Const CLineNo As Integer = 0
    Private Const CPosition As Integer = 1

    Public Sub New(ByVal District As String, ByVal Year As String, ByVal NumberOfPostions As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "Enter Position Numbers"

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")

        ' Sets how many grid rows Load creates; with zero or less, the loop adds no rows.
        _NumberOfPostions = NumberOfPostions
        _District = District
        _Year = Year

    End Sub

    Private Sub frmEnterMultiplePositions_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.SaveFormSettings(Me, "")
    End Sub

    Private Sub frmEnterMultiplePositions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        ' The columns must exist before rows are added and cells are filled by index.
        FormatMainGrid()

        grdMain.ClearGrid()
        For i = 1 To _NumberOfPostions
            grdMain.AddRow()
            ' Row index i - 1 is zero-based, but the shown line number starts at 1. For example,
            ' with three positions, rows 0 to 2 show 1 to 3.
            grdMain.SetCellValue(CLineNo, i - 1, i.ToString())
            grdMain.SetCellValue(CPosition, i - 1, "")
        Next

        TELTANORSystem.TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, 335, 435, "")

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim i As Integer
        Dim j As Integer = -1
        Dim sTemp As String = ""

        ' Disabling the form blocks a second OK click while the server checks run.
        Enabled = False

        Try
            For i = 0 To grdMain.Rows.Count - 1
                Try
                    sTemp = CStr(grdMain.Rows(i).Cells(CPosition).Value)
                    ' Blank rows are skipped, so fewer numbers than rows can be returned.
                    If sTemp.Trim = "" Then Continue For
                    If GlobalServerCalls.PositionExists(_District, _Year, sTemp) Then
                        MessageBox.Show("The position number entered (" + sTemp + ") already exists.", TELTANORGlobal.ApplicationFriendlyName, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' On any rejection the collected list is discarded and the form stays open
                        ' for correction.
                        _PositionNumbers = Nothing
                        Enabled = True
                        Exit Sub
                    End If
                    j += 1
                    ' j starts at -1, so the first accepted number grows the array to one element
                    ' at index 0.
                    ReDim Preserve _PositionNumbers(j)
                    ' Pads to six digits; "42" becomes "000042", which matches the editor's
                    ' MaxLength of 6.
                    _PositionNumbers(j) = sTemp.PadLeft(6, "0"c)

                Catch ex As Exception
                    ' A number that could not be checked is not passed: the dialog stays open.
                    MessageBox.Show(ex.Message, TELTANORGlobal.ApplicationFriendlyName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    _PositionNumbers = Nothing
                    Enabled = True
                    Exit Sub
                End Try
            Next
        Catch ex As Exception

        End Try
        Enabled = True
        ' Closing follows only when every non-blank row passed. If all rows are blank, this method
        ' never assigns _PositionNumbers.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing

        Try
            ' Only the position column gets the restricted editor; the line column is read-only.
            If grdMain.GetCurrentColumn = CPosition Then
                ' If the editor is not a TELTANORTextBoxEditingControl, TryCast yields Nothing,
                ' and the resulting exception is swallowed below.
                With TryCast(e.Control, TELTANORTextBoxEditingControl)
                    .ContentSpec = TELTANOREnumerations.TELTANORTextSpec.UpperWithSymbols
                    .MaxLength = 6
                    .AllowNegativeNumbers = False
                End With
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub FormatMainGrid()
        'define the grid font and column formatting
        With Me.grdMain
            .GridFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New Font("Courier New", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False

            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            .Columns.Add("Line", "Line")
            .Columns("Line").HeaderText = "Ln"
            .Columns("Line").Width = 50
            .Columns("Line").ReadOnly = True
            .Columns("Line").Visible = True
            .Columns("Line").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Line").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Line").SortMode = DataGridViewColumnSortMode.NotSortable

            ' Adding this second gives it index CPosition (1), which the next two lines rely on
            ' before it is reachable by name.
            .Columns.Add(_PositionCol)

            .Columns(CPosition).Name = "PositionNumber"
            .Columns(CPosition).HeaderText = "Position Number"
            .Columns("PositionNumber").Width = 218
            .Columns("PositionNumber").ReadOnly = False
            .Columns("PositionNumber").Visible = True
            .Columns("PositionNumber").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("PositionNumber").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("PositionNumber").SortMode = DataGridViewColumnSortMode.NotSortable

        End With

    End Sub

End Class
