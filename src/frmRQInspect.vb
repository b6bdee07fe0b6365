Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>
''' Inspects the requisition selected in the owning frmMain (socket 03/12): its header and its
''' lines with their accounts, read-only; First/Previous/Next/Last move through the rows checked
''' in frmMain's grid. frmMain opens it in QRY_MODE, the only mode it has.
''' </summary>
Public Class frmRQInspect

    Public Sub New(mode As DATA_FORM_MODE, Optional [option] As String = " ")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The form must be shown with a frmMain as owner: with no owner every Main call fails, and
    ''' another owner type makes the cast throw.
    ''' </summary>
    Private ReadOnly Property Main As frmMain
        Get
            Return CType(Owner, frmMain)
        End Get
    End Property

    Private Sub frmRQInspect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = TELTANORGlobal.GetTELTANORIcon("icoGLAPPLICATION24")

        ' Columns are built once here, before Shown triggers the first fetch; Account takes the
        ' leftover width.
        With grdLines
            .Columns.Add("Line", "Line")
            .Columns.Add("Description", "Description")
            .Columns.Add("Qty", "Quantity")
            .Columns.Add("UnitPrice", "Unit Price")
            .Columns.Add("Amount", "Amount")
            .Columns.Add("Account", "Account")
            .Columns("Line").Width = 40
            .Columns("Description").Width = 220
            .Columns("Account").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("UnitPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

    End Sub

    ''' <summary>
    ''' Only this first fetch and the navigation buttons call GetRequisition.
    ''' </summary>
    Private Sub frmRQInspect_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        GetRequisition()
    End Sub

    Private Sub tsbFirst_Click(sender As Object, e As EventArgs) Handles tsbFirst.Click
        ' frmMain moves first, so GetRequisition reads the new QueueSelectedReq; the other buttons
        ' keep this order.
        Main.MoveToFirstInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbPrevious_Click(sender As Object, e As EventArgs) Handles tsbPrevious.Click
        Main.MoveToPreviousInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbNext_Click(sender As Object, e As EventArgs) Handles tsbNext.Click
        Main.MoveToNextInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbLast_Click(sender As Object, e As EventArgs) Handles tsbLast.Click
        Main.MoveToLastInGrid()
        GetRequisition()
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    ''' <summary>The first record of the reply is the header, the others are its lines (stride 200).</summary>
    Private Sub GetRequisition()

        Dim strReq As String = Main.QueueSelectedReq.Trim
        Me.Text = "Inspect Requisition " & strReq
        ' Clearing first means a failed or empty reply leaves a blank form, not the previous
        ' requisition.
        For Each txt As TextBox In grpHeader.Controls.OfType(Of TextBox)()
            txt.Text = ""
        Next
        grdLines.Rows.Clear()

        Dim records As List(Of String) = Nothing
        Dim strError As String = ""
        ' Key: UserDiNo padded to two characters with spaces, then the requisition zero-padded to
        ' six, so user A and requisition 123 give "A 000123".
        If Not SendSocketRequest("03", "12", TELTANORClass.UserDiNo.PadRight(2, " "c) & strReq.PadLeft(6, "0"c), records, strError, 200) Then
            tslStatus.Text = strError
        ElseIf records.Count = 0 Then
            tslStatus.Text = "Requisition " & strReq & " not found."
        Else
            ' Header fields sit at fixed one-based positions, e.g. vendor 37 to 66; Mid gives an
            ' empty string for a field starting past the end of a short record.
            Dim h As String = records(0)
            txtReqNumber.Text = Mid(h, 1, 6).Trim
            txtDescription.Text = Mid(h, 7, 30).Trim
            txtVendor.Text = Mid(h, 37, 30).Trim
            txtAmount.Text = Mid(h, 67, 14).Trim
            txtDateAdded.Text = Mid(h, 81, 10).Trim
            txtDeliveryDate.Text = Mid(h, 91, 10).Trim
            txtSite.Text = Mid(h, 101, 4).Trim
            txtCommodity.Text = Mid(h, 105, 12).Trim
            txtPOType.Text = Mid(h, 117, 2).Trim
            txtPONumber.Text = Mid(h, 119, 6).Trim
            For i As Integer = 1 To records.Count - 1
                Dim r As String = records(i)
                grdLines.Rows.Add(Mid(r, 1, 4).Trim, Mid(r, 5, 40).Trim, Mid(r, 45, 10).Trim, Mid(r, 55, 14).Trim, Mid(r, 69, 14).Trim, Mid(r, 83, 30).Trim)
            Next
            ' The header is not counted: four records show "3 line(s)."
            tslStatus.Text = (records.Count - 1) & " line(s)."
        End If

        ' Read from frmMain after every fetch, failed or not, so the buttons follow the grid
        ' position.
        tsbFirst.Enabled = Main.FirstButtonEnabled
        tsbPrevious.Enabled = Main.PreviousButtonEnabled
        tsbNext.Enabled = Main.NextButtonEnabled
        tsbLast.Enabled = Main.LastButtonEnabled

    End Sub

End Class
