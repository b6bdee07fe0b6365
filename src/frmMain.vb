' Declares the state behind the main form, which implements ITerminator: context-menu items and
' queue filter combo boxes for an HR workflow queue, a status strip manager with a progress bar,
' cached PO quick-view data, one reference per child dialog, and two sets of grid column
' constants. The integer constants give fixed column positions for a requisition queue grid. The
' string constants give column keys for the HR workflow grid, plus fixed display positions for a
' few of those columns. Two fields are Shared, so every frmMain instance sees the same value.
Imports TELTANORSystem.TELTANORNetBase.Messaging
Imports TELTANORSystem.TELTANORNetBase.MessageManager
Imports System.Drawing.Point


Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports TELTANORSystem.TELTANORNetBase


Imports qssnetwcfserviceswrapper


Imports TELTANORSystem.QSSNETAPIWrapper
Imports TELTANORSystem.TELTANORNetAPIModels.Models.TELTANOR_S_User

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Implements ITerminator

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Click handlers bind to these menu items through Handles clauses; replacing
    ''' the control at run time moves the binding to the new item.
    ''' </summary>
    Friend WithEvents cmnuApproveWithNoteHRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuReferHRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuReRouteHRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuInspect3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuViewHRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuFinalizeRequest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuShow2HRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuNotes2HRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAttachments2HRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefreshList1HRWF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHRQueueSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' The combo boxes and btnClearFilters are WithEvents too, so selection and click handlers
    ''' attach through Handles clauses in the same way.
    ''' </summary>
    Friend WithEvents qcmbFunction As System.Windows.Forms.ComboBox
    Friend WithEvents TabPOCOQueue As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents qcmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents qcmbAge As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents qcmbRequestor As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents qcmbQueue As System.Windows.Forms.ComboBox
    Friend WithEvents btnClearFilters As System.Windows.Forms.Button

    ''' <summary>
    ''' Status strip manager
    ''' </summary>
    Private ssManager As TELTANORStatusStripManager
    ''' <summary>
    ''' Progress Bar for status strip
    ''' </summary>
    Private tspStatus As ToolStripProgressBar

    Private enterKey As Boolean

#Region "Private Class Variables"



    ''' <summary>
    ''' The PO number and requisition number are strings that start as Nothing. Any comparison
    ''' against them has to handle that first, unset state.
    ''' </summary>
    Private _LastPOQuickViewPONum As String
    Private _LastPOQuickViewReqNum As String
    ''' <summary>
    ''' The array is declared without a size, so it is Nothing until assigned; code that reads its
    ''' Length or an element must check that first.
    ''' </summary>
    Private _POQuickViewText() As modGlobal.POQuickViewData


    ' HRWF


#End Region

#Region "Sub Reload"

#End Region


    ''' <summary>
    ''' Has HR Access
    ''' </summary>
    Private HasHRAccess As Boolean

#Region "Module Variables"
    ''' <summary>
    ''' Shared means one value for the whole application rather than one per form. Friend also opens
    ''' _UsersecRQRQMG to other code in the assembly, while _SearchSocket stays private to this
    ''' class.
    ''' </summary>
    Friend Shared _UsersecRQRQMG As UserSecurityManager.USERSEC_RQRQMG
    Private Shared _SearchSocket As TELTANORSocketProxy

#End Region

    ''' <summary>
    ''' Like the quick-view array, this array is Nothing until code assigns it.
    ''' </summary>
    Private _QueueRecord() As TELTANORSystem.Databases.GLDSYS.M_REQ_QUEUE

    ''' <summary>
    ''' A DataView filters and sorts the rows of its table without changing the table itself.
    ''' </summary>
    Private _dvHRWFQueue As DataView

    ''' <summary>
    ''' Each field holds at most one dialog of its type at a time. frmViewFilesQuick has two fields,
    ''' so two of those dialogs can be open independently.
    ''' </summary>
    Private _frmReRoute As frmReRoute
    Private _frmReRouteHR As frmReRouteHR
    Private _frmRefer As frmRefer
    Private _frmReferHRWF As frmReferHRWF
    Private _frmSuperuser As frmSuperuser
    Private _frmRQInspect As frmRQInspect
    Private _frmSetAbsence As frmSetAbsence
    Private _frmMenu1ForViewFiles As frmViewFilesQuick
    Private _frmMenu2ForViewFiles As frmViewFilesQuick
    Private _frmPOQuickView As frmPOQuickView
    Private _frmReqNotes As frmReqNotes
    Private _frmPONumber As frmPONumber
    Private _frmShow As frmShow
    Private _frmShowHRWF As frmShowHRWF
    Private _frmNotes As frmNotes
    Private _frmAssignPONote As frmAssignPONote
    Private _frmApprovedPOs As frmApprovedPOs

#Region "HR WORKFLOW QUEUE"
    ''' <summary>
    ''' These indexes run 0 through 22 with no gaps, one per column position. CAmount = 4, for
    ''' example, is the fifth column. Inserting a column means shifting every constant after it.
    ''' </summary>
    Private Const CCheckbox As Integer = 0
    Private Const CSeries As Integer = 1
    Private Const CReqNumber As Integer = 2
    Private Const CVendorName As Integer = 3
    Private Const CAmount As Integer = 4
    Private Const CDateAdded As Integer = 5
    Private Const CDeliveryDate As Integer = 6

    Private Const CSubmittedUser As Integer = 7

    Private Const CSiteCode As Integer = 8
    Private Const CCommodity As Integer = 9
    Private Const CPOAssignFlag As Integer = 10
    Private Const CAppNotesPresent As Integer = 11
    Private Const CRQNotePresent As Integer = 12
    Private Const CATPresent As Integer = 13
    Private Const CQueueSeqNo As Integer = 14
    Private Const CRoutingSeqSuf As Integer = 15
    Private Const CReferredFlag As Integer = 16
    Private Const CQueueName As Integer = 17
    Private Const CNotes As Integer = 18
    Private Const CReqWithoutAccts As Integer = 19
    Private Const CCanApproveWOAccts As Integer = 20
    Private Const CRQARDate As Integer = 21
    Private Const CPOType As Integer = 22
#End Region

#Region "HRWF Queue 09/30/2020"

    ''' <summary>
    ''' These are column keys rather than positions, so a lookup by key keeps working even when
    ''' columns are reordered.
    ''' </summary>
    Private Const CHRWFCheckBox As String = "Checkbox"
    Private Const CHRWFSeq As String = "Seq"
    Private Const CHRWFSeries As String = "Series"
    Private Const CHRWFSuffix As String = "Suffix"
    Private Const CHRWFReqNo As String = "ReqNo"
    Private Const CHRWFReqDesc As String = "ReqDesc"
    Private Const CHRWFFunctionID As String = "FunctionID"
    Private Const CHRWFFunctionDesc As String = "FunctionDesc"
    Private Const CHRWFFunctionType As String = "FunctionType"
    Private Const CHRWFRefNode As String = "RefNode"
    Private Const CHRWFRef As String = "Ref"
    Private Const CHRWFReqDate As String = "RequestDate"
    Private Const CHRWFReqID As String = "RequestID"
    Private Const CHRWFAppNotes As String = "AppNotes"
    Private Const CHRWFReqNotes As String = "ReqNotes"
    Private Const CHRWFAttachments As String = "Attachments"
    Private Const CHRWFQueue As String = "QueueName"
    Private Const CHRWFQueueDate As String = "QueueDate"
    Private Const CHRWFEndofRoute As String = "EndofRoute"
    Private Const CHRWFExtraData As String = "ExtraData"
    Private Const CHRWFExtraDataYesNo As String = "ExtraDataYesNo"

    ''' <summary>
    ''' These are fixed display positions. The three note and attachment columns sit at 13, 14 and
    ''' 15, and ExtraData shows at 20. CHRWFExtraDataIndex is a separate value, 21, so the two
    ''' ExtraData numbers must not be swapped.
    ''' </summary>
    Private Const CHRWFAppNotesDispIndex As Integer = 13
    Private Const CHRWFReqNotesDispIndex As Integer = 14
    Private Const CHRWFAttachmentsDispIndex As Integer = 15
    Private Const CHRWFExtraDataDispIndex As Integer = 20
    Private Const CHRWFExtraDataIndex As Integer = 21

    ''' <summary>
    ''' A single constant holds the "HR" note type, so a change here reaches every place the class
    ''' uses HRNoteType.
    ''' </summary>
    Private Const HRNoteType As String = "HR"
#End Region

End Class
