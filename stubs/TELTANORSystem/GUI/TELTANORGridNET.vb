' Replaces part of the maker's in-house framework, which cannot be had: the framework's grid, a DataGridView with
' cell access by column and row index, row navigation and grid output to a CSV file.
Imports System.ComponentModel
Imports System.Text

Namespace TELTANORSystem.GUI.Controls
    Public Class TELTANORGridNET
        Inherits DataGridView

        Public Enum GridColumnType
            [Default]
            [Standard]
            StandardGrid
            MaxEmployeeID
            Text
        End Enum

        ' Set by the designers; kept as they are given.
        Public Property ColumnType As GridColumnType
        Public Property AllowAddNew As Boolean
        Public Property AutoTabInReadOnlyCell As Boolean
        Public Property ChangeCellOnRightClick As Boolean
        Public Property GlobalGLDSYSDistrict As Object
        Public Property GridBold As Boolean
        Public Property HeaderBold As Boolean
        Public Property GrowingCombo As Boolean
        Public Property ImportAllowFixedLengthFile As Boolean
        Public Property ImportAppendData As Boolean
        Public Property ImportBypassRowsWithDuplicateData As Boolean
        Public Property ImportColumns As Integer
        Public Property ImportFileLocation As String
        Public Property ImportFixedLengthFileFilter As String
        Public Property ImportFixedLengthFileFilterCol As Integer
        Public Property ImportMaximumRows As Integer
        Public Property ImportProcessEveryAcctLine As Boolean
        Public Property ImportRemoveHeader As Boolean
        Public Property ImportReturnFixedLengthFileRow As Boolean
        Public Property InterceptTabs As Boolean
        Public Property JustCalculateNoOfPages As Boolean
        Public Property Persistence As Boolean
        Public Property PresetNewAccountClassColumnWithWildCards As Boolean
        Public Property ProcessBackTabKeyPressed As Boolean
        Public Property RowHeight As Integer
        Public Property SmartCombo As Boolean
        Public Property WordWrap As Boolean

        ''' <summary>Folder the grid output goes to (callers end it with "\temp\").</summary>
        Public Property FileSaveLocation As String

        Public Property Editable As Boolean
            Get
                Return Not [ReadOnly]
            End Get
            Set(value As Boolean)
                [ReadOnly] = Not value
            End Set
        End Property

        Public Property GridFont As Font
            Get
                Return DefaultCellStyle.Font
            End Get
            Set(value As Font)
                DefaultCellStyle.Font = value
            End Set
        End Property

        Public Property HeaderFont As Font
            Get
                Return ColumnHeadersDefaultCellStyle.Font
            End Get
            Set(value As Font)
                ColumnHeadersDefaultCellStyle.Font = value
            End Set
        End Property

        ''' <summary>Index of the current row (-1 when there is none).</summary>
        Public ReadOnly Property RowIndex As Integer
            Get
                Return CurrentCellAddress.Y
            End Get
        End Property

        Public Function GetCurrentRow() As Integer
            Return CurrentCellAddress.Y
        End Function

        Public Function GetCurrentColumn() As Integer
            Return CurrentCellAddress.X
        End Function

        Public Function GetCellValue(col As Integer, row As Integer) As Object
            Return Me.Item(col, row).Value
        End Function

        Public Sub SetCellValue(col As Integer, row As Integer, value As Object)
            Dim cell = Me.Item(col, row)
            cell.Value = value
            ' A cell being edited keeps its editing value, or EndEdit would write the old one back.
            Dim editing = TryCast(cell, IDataGridViewEditingCell)
            If editing IsNot Nothing AndAlso cell Is CurrentCell AndAlso IsCurrentCellInEditMode Then editing.EditingCellFormattedValue = value
        End Sub

        Public Sub AddRow()
            Rows.Add()
        End Sub

        ' Mono keeps the row of a cell in edit mode (EditOnEnter) as the current row when the bound table is
        ' cleared, and then drops the first row added after it: the current cell is left before the rows go.
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            Dim table = BoundTable()
            If table IsNot Nothing Then AddHandler table.TableClearing, Sub(s, a)
                                                                          If Not IsDisposed AndAlso BoundTable() Is table Then CurrentCell = Nothing
                                                                      End Sub
        End Sub

        Private Function BoundTable() As DataTable
            Return If(TryCast(DataSource, DataView)?.Table, TryCast(DataSource, DataTable))
        End Function

        Public Sub ClearGrid()
            Rows.Clear()
        End Sub

        ''' <summary>Makes the row current, staying in the current column when it is visible.</summary>
        Public Sub GoToRow(row As Integer)
            Dim col As Integer = CurrentCellAddress.X
            If col < 0 OrElse Not Columns(col).Visible Then col = Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index
            CurrentCell = Me.Item(col, row)
        End Sub

        ' Mono makes the columns of a bound grid again when its window is created: those hidden before stay hidden.
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            Dim hidden = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) Not c.Visible).Select(Function(c) c.Name).ToList()
            MyBase.OnHandleCreated(e)
            For Each c As DataGridViewColumn In Columns
                If hidden.Contains(c.Name) Then c.Visible = False
            Next
        End Sub

        ' Mono ticks a check box on the content click that follows CellMouseClick: a box the form's own click
        ' handler has just set (frmMain's select boxes) is not ticked back.
        Private _boxSetByClick As Boolean

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            Dim cell = If(e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, TryCast(Me.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell), Nothing)
            Dim before = cell?.Value
            MyBase.OnCellMouseClick(e)
            _boxSetByClick = cell IsNot Nothing AndAlso Not Equals(before, cell.Value)
        End Sub

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            If _boxSetByClick Then
                _boxSetByClick = False
                Return
            End If
            MyBase.OnCellContentClick(e)
        End Sub

        Public Sub SortByColumn(col As Integer, order As SortOrder)
            Sort(Columns(col), If(order = SortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
        End Sub

        ''' <summary>Writes the visible columns as a CSV file (a new file each time) into FileSaveLocation and names it in the form's status.</summary>
        Public Sub OutputGrid()
            ' A box ticked by a click is still being edited: its value is committed before the cells are read.
            CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim cols = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
            Dim sb As New StringBuilder
            sb.AppendLine(String.Join(",", cols.Select(Function(c) Csv(c.HeaderText))))
            For Each r As DataGridViewRow In Rows
                If Not r.IsNewRow Then sb.AppendLine(String.Join(",", cols.Select(Function(c) Csv(r.Cells(c.Index).FormattedValue))))
            Next
            Dim fileName As String = NewFileName(FileSaveLocation, If(Name = "", "Grid", Name), ".csv")
            File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8)
            TELTANORNetBase.TELTANORStatusStripManager.ShowOnForm(FindForm(), "Grid output written to " & fileName)
        End Sub

        Private Shared Function Csv(value As Object) As String
            Return """" & If(value Is Nothing, "", value.ToString()).Replace("""", """""") & """"
        End Function
    End Class
End Namespace
