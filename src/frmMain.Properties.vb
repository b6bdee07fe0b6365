' Holds the main form's shared state and read-only accessors, plus its startup and shutdown
' handlers. Most properties read one cell from the current row of either the requisition queue
' grid or the HRWF queue grid, and return an empty string when that read throws, so callers test
' for "" instead of handling errors. The year and district are captured once, when the form is
' created, and exposed unchanged. On closing, settings are saved and the status timer is stopped;
' once the form has closed, TELTANORClass.TELTANORCloseQCC is called and End terminates the
' application.
Imports System.ComponentModel
Imports TELTANORSystem.TELTANORNetBase
Imports System.Data.SqlClient
Imports System.Threading
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator
    ''' <summary>
    ''' Both values are read from TELTANORClass when the form instance is constructed, so
    ''' CurrentYear and CurrentDistrict keep returning those values even if TELTANORClass changes
    ''' later.
    ''' </summary>
    Dim currYear As String = TELTANORClass.UserYear
    Dim currDist As String = TELTANORClass.UserDiNo
    Dim ClearSettingsOnExit As Boolean = False
    ''' <summary>
    ''' Starts empty and, in this file, is only returned by QueueCurrentYear, so that property
    ''' yields "" until other code assigns it.
    ''' </summary>
    Private _QueueCurrentYear As String = ""
    Private _booLoadingGrid As Boolean = False
    Private _intRecordCount As Integer = 0
    Private _booPOQuickViewHasData As Boolean = False
    Private _LastLoaded2Req As String = ""
    Private _LastLoaded2ReqHRWF As String = ""
    Private _XDSBusy As Boolean = False
    Private _BackgroundMFReceived As Boolean = False
    Private WithEvents _XDSCBBackground As New MyXDSCallBack
    Private _RecordPointer As Integer = 0
    Private _booUpdateSuccess As Boolean = False
    Private _booEnterPONumber As Boolean = False
    Private _AssignedPO As String = ""
    Private _IsBusy As Boolean = False
    Private _BackgroundNOtesReceived As Boolean = False
    Private _BackgroundAttReceived As Boolean = False
    Private _dtHRWFQueue As New DataTable("_dtHRWFQueue")
    Private _dtmode As New DataTable("_dtmode")
    Private _dtfunction As New DataTable("_dtfunction")
    Private _dtage As New DataTable("_dtage")
    Private _dtrequestor As New DataTable("_dtrequestor")
    Private _dtqueue As New DataTable("_dtqueue")
    Friend _dtHRWFFieldData As New DataTable("_dtHRWFFieldData")

    ''' <summary>
    ''' Both check-box columns are created along with the form, but no code here adds them to a
    ''' grid.
    ''' </summary>
    Private _CheckCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
    Private _CheckCol2 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()

    'HRWF ColumnNames

#Region "Properties"


#End Region

    ''' <summary>
    ''' Returns the Name of the selected tab page; unlike the grid getters there is no Try, so when
    ''' SelectedTab is Nothing the resulting exception reaches the caller.
    ''' </summary>
    Public ReadOnly Property TabSelected() As String
        Get
            Return TabControl1.SelectedTab.Name
        End Get
    End Property

    Public ReadOnly Property QueueCurrentYear() As String
        Get
            Return _QueueCurrentYear
        End Get
    End Property

    ''' <summary>
    ''' Every grid getter below follows this pattern: index the cell at the grid's RowIndex and turn
    ''' any exception into "".
    ''' </summary>
    Public ReadOnly Property QueueSelectedReq() As String
        Get
            Try
                ' A cell holding Nothing comes back as Nothing rather than "", because converting
                ' Nothing to String does not throw; a DBNull value fails the conversion and is
                ' caught, giving "".
                Return grdQueueResults.Item(CReqNumber, grdQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueSelectedHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFReqNo, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property QueueTypeSelectedHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFFunctionType, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueSelectedHRWFEndRoute() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFEndofRoute, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Unlike its neighbours, this getter indexes by the literal column name "Year" and calls
    ''' ToString, so a cell holding Nothing throws inside the Try and returns "" instead of Nothing.
    ''' </summary>
    Public ReadOnly Property QueueSelectedHRWFYear() As String
        Get
            Try
                Return grdHRWFQueueResults.Item("Year", grdHRWFQueueResults.RowIndex).Value.ToString
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property QueueSelectedDescHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFReqDesc, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueSelectedFuncHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFFunctionID, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueSelectedSeriesHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFSeries, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property QueueSelectedRefNodeHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFRefNode, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property QueueSelectedSequenceHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFSeq, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueSelectedSuffixHRWF() As String
        Get
            Try
                Return grdHRWFQueueResults.Item(CHRWFSuffix, grdHRWFQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property QueueSelectedVenName() As String
        Get
            Try
                Return grdQueueResults.Item(CVendorName, grdQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueSelectedSeqSuf() As String
        Get
            Try
                Return grdQueueResults.Item(CRoutingSeqSuf, grdQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueueReqReferredFlag() As String
        Get
            Try
                ' PadRight(1) guarantees at least one character: "Y" stays "Y" and "" becomes " ".
                ' CStr of a Nothing value gives Nothing, so PadRight throws and the Catch returns
                ' "".
                Return CStr(grdQueueResults.Item(CReferredFlag, grdQueueResults.RowIndex).Value).PadRight(1, " "c)
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property QueuePOAssignFlag() As String
        Get
            Try
                Return grdQueueResults.Item(CPOAssignFlag, grdQueueResults.RowIndex).Value
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property CurrentYear() As String
        Get
            Return currYear
        End Get
    End Property
    Public ReadOnly Property CurrentDistrict() As String
        Get
            Return currDist
        End Get
    End Property
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Closes the wait form once this form has been shown; any error from Close is ignored so
        ' showing the main form is never interrupted.
        Try
            frmWait.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Errors here are swallowed so that the End statement after this block always runs and
        ' terminates the process.
        Try
            TELTANORClass.TELTANORCloseQCC()
        Catch ex As Exception
        End Try

        End
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A failure while saving settings is ignored, so closing is never blocked by it and the
        ' status timer below is still disabled.
        Try
            SaveSettings()

        Catch
        End Try

        tmrStatus.Enabled = False

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Application.EnableVisualStyles()

        ' With EnableAllowFocusChange, child controls still run their validation, but focus may
        ' leave a control even when its validation fails.
        Me.AutoValidate = AutoValidate.EnableAllowFocusChange
        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
