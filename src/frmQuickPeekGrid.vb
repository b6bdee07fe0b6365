' Shows, in a grid, only the rows of a supplied DataTable whose chosen column equals a given ID,
' with the named columns hidden. The constructor builds a filtered DataView and binds it to the
' grid before the form loads. Load then applies saved grid and form layout, and FormClosing saves
' it again. The grid layout is stored under a key built from the type string. Toolbar buttons and
' menu items call the same close, grid output and print actions.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase

Public Class frmQuickPeekGrid
    Private _dtDisplayData As DataTable
    Private _dvDisplayData As DataView
    Private _ID As String
    Private _strHiddenCols As String()
    Private _strType As String

    Public Sub New(ByVal strtype As String, ByVal strtitle As String, ByVal ID As String, ByVal dtData As DataTable, ByVal strSelectCol As String, ByVal strHiddenCols As String())

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = strtitle
        _dtDisplayData = dtData

        _strType = strtype
        _strHiddenCols = strHiddenCols

        ' Single quotes in the ID are doubled so the value stays one string literal in the filter
        ' expression; for example, column Name and ID O'Neil give Name = 'O''Neil'.
        Dim filter As String = strSelectCol + " = '" + Replace(ID, "'", "''") + "'"

        ' A Nothing sort keeps the table's row order, and CurrentRows leaves out rows marked
        ' deleted.
        _dvDisplayData = New DataView(_dtDisplayData, filter, Nothing, DataViewRowState.CurrentRows)

        ' Binding here, before Load, means the columns exist and are already hidden when the saved
        ' grid settings are applied.
        DisplayQPDetail()

    End Sub

    Private Sub frmQuickPeekGrid_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This key must match the one used in Load, or settings saved here are not read back.
        SaveCustomSettings.SaveGridSettings(Me.grdQuickPeek, True, False, False, "grdQuickPeek" + _strType)
        SaveCustomSettings.SaveFormSettings(Me, "")
    End Sub

    Private Sub frmQuickPeekGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SeupToolbar()
        SetUpMenuIcons()
        SaveCustomSettings.LoadGridSettings(Me.grdQuickPeek, True, False, False, "grdQuickPeek" + _strType)
        SaveCustomSettings.LoadFormSettings(Me, 547, 308, "")

    End Sub

    Private Sub SeupToolbar()
        Me.tsbClose.ToolTipText = "Close [F12]"
        Me.tsbClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbGridOutput.ToolTipText = "Grid Output - Shift + F11 "
        Me.tsbGridOutput.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print Screen - F11"
        Me.tsbPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
    End Sub

    Private Sub SetUpMenuIcons()
        Me.Icon = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERSONNEL24")
        Me.tsmClose.ToolTipText = "Close this Form"
        Me.tsmClose.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsmGridOutput.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
    End Sub

    ''' <summary>
    ''' AllCells sizing fits every row and column to its full content.
    ''' </summary>
    Public Sub DisplayQPDetail()
        With grdQuickPeek
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .DataSource = _dvDisplayData
            Dim strColumn As String
            ' Each name must be a column of the bound table; an unknown name makes the column
            ' lookup return Nothing and this line throws.
            For Each strColumn In _strHiddenCols
                .Columns(strColumn).Visible = False
            Next
        End With
    End Sub

    Private Sub tsmClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    Private Sub tsbGridOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGridOutput.Click
        grdQuickPeek.OutputGrid()
    End Sub

    Private Sub tsmGridOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmGridOutput.Click
        grdQuickPeek.OutputGrid()
    End Sub

    Private Sub tsbPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintScreen.Click
        PrintForm()
    End Sub

    ''' <summary>
    ''' Both the toolbar and menu print handlers call this.
    ''' </summary>
    Private Sub PrintForm()
        TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click
        PrintForm()
    End Sub
End Class
