' Stand-in for Infragistics.Win.UltraWinGrid (not served here): the data grid, its layout settings
' and its Excel exporter as galvotix uses them. The grid is a Windows Forms DataGridView; the
' exporter hands the .xls work to NPOI.
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Infragistics.Win.UltraWinGrid

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
    End Enum

    Public Enum AllowAddNew
        [Default]
        No
        Yes
    End Enum

    Public Enum CellClickAction
        [Default]
        EditAndSelectText
    End Enum

    Public Enum HeaderClickAction
        [Default]
        SortSingle
    End Enum

    Public Enum ScrollBounds
        [Default]
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum

    Public Enum SortIndicator
        [Default]
        None
        Ascending
        Descending
    End Enum

    ''' <summary>
    ''' Shows the first table of a DataSet, or a DataTable, in a DataGridView where the user adds,
    ''' edits and deletes rows, and sorts by clicking a header. The grid's rows are filled from the
    ''' table and each edit is written back to it at once (not through Windows Forms data binding,
    ''' whose Mono version loses rows). The band whose key is the table's name gives the columns'
    ''' order, widths, hidden state and first sort; the other layout settings are kept only.
    ''' </summary>
    Public Class UltraGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mView As New DataGridView()
        Private mDataSource As Object
        Private mTable As DataTable
        Private mRows As DataView
        ' True while the grid itself changes the table or the rows, so neither echoes the other.
        Private mSyncing As Boolean
        Private mFillPending As Boolean

        Public ReadOnly Property DisplayLayout As New UltraGridLayout()

        Public Sub New()
            mView.Dock = DockStyle.Fill
            AddHandler mView.CellValueChanged, AddressOf ViewCellValueChanged
            AddHandler mView.RowsRemoved, AddressOf ViewRowsRemoved
            AddHandler mView.ColumnHeaderMouseClick, AddressOf ViewColumnHeaderMouseClick
            AddHandler mView.DataError, AddressOf ViewDataError
            AddHandler mView.Leave, AddressOf ViewLeave
            Me.Controls.Add(mView)
        End Sub

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                Dim dataSet As DataSet = TryCast(value, DataSet)
                If dataSet IsNot Nothing AndAlso dataSet.Tables.Count > 0 Then
                    Bind(dataSet.Tables(0))
                Else
                    Bind(TryCast(value, DataTable))
                End If
            End Set
        End Property

        ''' <summary>The grid as shown, for the exporter.</summary>
        Friend ReadOnly Property View As DataGridView
            Get
                Return mView
            End Get
        End Property

        ''' <summary>Writes the cell being edited to the table.</summary>
        Friend Sub CommitEdit()
            mView.EndEdit()
        End Sub

        Private Sub Bind(table As DataTable)
            If mRows IsNot Nothing Then
                RemoveHandler mRows.ListChanged, AddressOf RowsListChanged
                mRows.Dispose()
                mRows = Nothing
            End If
            mTable = table
            mView.Rows.Clear()
            mView.Columns.Clear()
            If table Is Nothing Then
                Return
            End If

            For Each dataColumn As DataColumn In table.Columns
                Dim column As DataGridViewColumn
                If dataColumn.DataType Is GetType(Boolean) Then
                    column = New DataGridViewCheckBoxColumn()
                Else
                    column = New DataGridViewTextBoxColumn()
                End If
                column.Name = dataColumn.ColumnName
                column.HeaderText = dataColumn.Caption
                column.ValueType = dataColumn.DataType
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                mView.Columns.Add(column)
            Next
            mRows = New DataView(table)
            AddHandler mRows.ListChanged, AddressOf RowsListChanged
            ApplyLayout()
        End Sub

        ''' <summary>Applies the layout to the bound table's columns, then shows its rows.</summary>
        Private Sub ApplyLayout()
            If mTable Is Nothing Then
                Return
            End If
            Dim override As UltraGridOverride = DisplayLayout.Override
            mView.AllowUserToAddRows = override.AllowAddNew <> AllowAddNew.No
            mView.AllowUserToDeleteRows = override.AllowDelete <> DefaultableBoolean.False
            mView.RowHeadersVisible = override.RowSelectors <> DefaultableBoolean.False
            If DisplayLayout.Appearance IsNot Nothing AndAlso Not DisplayLayout.Appearance.BackColor.IsEmpty Then
                mView.BackgroundColor = DisplayLayout.Appearance.BackColor
            End If

            Dim band As UltraGridBand = DisplayLayout.BandsSerializer.FirstOrDefault(Function(b) b.Key = mTable.TableName)
            If band IsNot Nothing Then
                ApplyBand(band)
            End If
            ' Set last: the widths above become the share of the grid's width each column fills.
            If DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns Then
                mView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                ' Mono shares the width out only when the grid lays out.
                mView.PerformLayout()
            End If
            FillRows()
        End Sub

        ''' <summary>Columns' order, visibility and widths, and the first sort.</summary>
        Private Sub ApplyBand(band As UltraGridBand)
            For Each column As UltraGridColumn In band.Columns.OrderBy(Function(c) c.Header.VisiblePosition)
                Dim viewColumn As DataGridViewColumn = mView.Columns(column.Key)
                If viewColumn Is Nothing Then
                    Continue For
                End If
                viewColumn.DisplayIndex = Math.Min(column.Header.VisiblePosition, mView.Columns.Count - 1)
                viewColumn.Visible = Not column.Hidden
                If column.Width > 0 Then
                    viewColumn.Width = column.Width
                    viewColumn.FillWeight = column.Width
                End If
            Next

            Dim sortColumns As List(Of UltraGridColumn) =
                band.Columns.Where(Function(c) c.SortIndicator = SortIndicator.Ascending OrElse c.SortIndicator = SortIndicator.Descending) _
                            .Where(Function(c) mView.Columns.Contains(c.Key)) _
                            .OrderBy(Function(c) c.SortedIndex).ToList()
            If sortColumns.Count > 0 Then
                mSyncing = True
                mRows.Sort = String.Join(", ", sortColumns.Select(Function(c) SortKey(c.Key, c.SortIndicator = SortIndicator.Descending)))
                mSyncing = False
                For Each column As UltraGridColumn In sortColumns
                    mView.Columns(column.Key).HeaderCell.SortGlyphDirection =
                        If(column.SortIndicator = SortIndicator.Descending, SortOrder.Descending, SortOrder.Ascending)
                Next
            End If
        End Sub

        Private Shared Function SortKey(columnName As String, descending As Boolean) As String
            Return "[" & columnName & "]" & If(descending, " DESC", " ASC")
        End Function

        ''' <summary>One grid row per table row, in the view's sort order; each row's Tag is its DataRow.</summary>
        Private Sub FillRows()
            mFillPending = False
            If mRows Is Nothing OrElse Me.IsDisposed Then
                Return
            End If
            mSyncing = True
            Try
                mView.Rows.Clear()
                For Each item As DataRowView In mRows
                    Dim values As Object() = mView.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) item.Row(c.Name)).ToArray()
                    Dim index As Integer = mView.Rows.Add(values)
                    mView.Rows(index).Tag = item.Row
                Next
            Finally
                mSyncing = False
            End Try
        End Sub

        ''' <summary>The table changed from outside (e.g. rows imported): show it again, once per burst.</summary>
        Private Sub RowsListChanged(sender As Object, e As ListChangedEventArgs)
            If mSyncing OrElse mFillPending Then
                Return
            End If
            If Me.IsHandleCreated Then
                mFillPending = True
                Me.BeginInvoke(New MethodInvoker(AddressOf FillRows))
            Else
                FillRows()
            End If
        End Sub

        ''' <summary>A cell the user changed goes to its DataRow; a row typed into the new row becomes a new DataRow.</summary>
        Private Sub ViewCellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            If mSyncing OrElse mTable Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then
                Return
            End If
            Dim viewRow As DataGridViewRow = mView.Rows(e.RowIndex)
            If viewRow.IsNewRow Then
                Return
            End If
            mSyncing = True
            Try
                Dim row As DataRow = TryCast(viewRow.Tag, DataRow)
                If row Is Nothing Then
                    row = mTable.NewRow()
                    For Each column As DataGridViewColumn In mView.Columns
                        row(column.Name) = ToDataValue(viewRow.Cells(column.Index).Value)
                    Next
                    mTable.Rows.Add(row)
                    viewRow.Tag = row
                Else
                    row(mView.Columns(e.ColumnIndex).Name) = ToDataValue(viewRow.Cells(e.ColumnIndex).Value)
                End If
            Catch ex As Exception
                ShowDataError(ex)
            Finally
                mSyncing = False
            End Try
        End Sub

        Private Shared Function ToDataValue(value As Object) As Object
            If value Is Nothing Then
                Return DBNull.Value
            End If
            Return value
        End Function

        ''' <summary>
        ''' Rows the user deleted are deleted from the table: every table row no longer shown. (Mono
        ''' removes rows without raising UserDeletingRow, so the rows left are compared instead.)
        ''' </summary>
        Private Sub ViewRowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs)
            ' While a refill is pending, rows just added to the table are not shown yet; none is deleted.
            If mSyncing OrElse mFillPending OrElse mRows Is Nothing Then
                Return
            End If
            Dim shown As New HashSet(Of DataRow)(
                mView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) TryCast(r.Tag, DataRow)).Where(Function(r) r IsNot Nothing))
            Dim deleted As List(Of DataRow) =
                mRows.Cast(Of DataRowView)().Select(Function(item) item.Row).Where(Function(r) Not shown.Contains(r)).ToList()
            mSyncing = True
            Try
                For Each row As DataRow In deleted
                    row.Delete()
                Next
            Finally
                mSyncing = False
            End Try
        End Sub

        ''' <summary>A click on a header sorts by that column, ascending first, then the other way.</summary>
        Private Sub ViewColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left OrElse mRows Is Nothing Then
                Return
            End If
            mView.EndEdit()
            Dim clicked As DataGridViewColumn = mView.Columns(e.ColumnIndex)
            Dim order As SortOrder = If(clicked.HeaderCell.SortGlyphDirection = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
            For Each column As DataGridViewColumn In mView.Columns
                column.HeaderCell.SortGlyphDirection = SortOrder.None
            Next
            clicked.HeaderCell.SortGlyphDirection = order
            mSyncing = True
            mRows.Sort = SortKey(clicked.Name, order = SortOrder.Descending)
            mSyncing = False
            FillRows()
        End Sub

        Private Sub ViewDataError(sender As Object, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
            ShowDataError(e.Exception)
        End Sub

        Private Sub ShowDataError(ex As Exception)
            MessageBox.Show(Me, "Unable to update the data value: " & ex.Message, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Sub

        ''' <summary>Leaving the grid, e.g. to press Save, commits the cell being edited.</summary>
        Private Sub ViewLeave(sender As Object, e As EventArgs)
            CommitEdit()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>The designer adds the bands after setting DataSource, so the layout is applied again.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyLayout()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mRows IsNot Nothing Then
                RemoveHandler mRows.ListChanged, AddressOf RowsListChanged
                mRows.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The grid's layout as the designer sets it; of its own settings only Appearance.BackColor shows.</summary>
    Public Class UltraGridLayout
        Public Property Appearance As Appearance
        Public Property AutoFitStyle As AutoFitStyle
        Public ReadOnly Property BandsSerializer As New List(Of UltraGridBand)()
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public ReadOnly Property Override As New UltraGridOverride()
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
    End Class

    ''' <summary>Settings kept only: the stand-in grid has no group-by box.</summary>
    Public Class GroupByBox
        Public Property Appearance As Appearance
        Public Property BandLabelAppearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property PromptAppearance As Appearance
    End Class

    ''' <summary>
    ''' Row and cell settings. AllowAddNew, AllowDelete and RowSelectors are applied, and a header
    ''' click always sorts (as SortSingle); the rest are kept only (AllowUpdate too: existing rows
    ''' stay editable).
    ''' </summary>
    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance
        Public Property ActiveRowAppearance As Appearance
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CardAreaAppearance As Appearance
        Public Property CellAppearance As Appearance
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property GroupByRowAppearance As Appearance
        Public Property HeaderAppearance As Appearance
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property RowAppearance As Appearance
        Public Property RowSelectors As DefaultableBoolean
        Public Property TemplateAddRowAppearance As Appearance
    End Class

    ''' <summary>The columns of one table, by the table's name.</summary>
    Public Class UltraGridBand
        Public ReadOnly Property Key As String
        Public ReadOnly Property Columns As New ColumnsCollection()

        Public Sub New(key As String, parentIndex As Integer)
            Me.Key = key
        End Sub
    End Class

    Public Class ColumnsCollection
        Inherits List(Of UltraGridColumn)

        Public Overloads Sub AddRange(columns As Object())
            For Each column As Object In columns
                Me.Add(DirectCast(column, UltraGridColumn))
            Next
        End Sub
    End Class

    ''' <summary>A data column's place, width, visibility and sort, by the data column's name.</summary>
    Public Class UltraGridColumn
        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader()
        Public Property Width As Integer
        Public Property Hidden As Boolean
        Public Property SortIndicator As SortIndicator
        Friend ReadOnly Property SortedIndex As Integer = -1

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        ''' <summary>The value list is not used.</summary>
        Public Sub New(key As String, index As Integer, valueList As Object, sortedIndex As Integer, sortIndicator As SortIndicator, hidden As Boolean)
            Me.Key = key
            Me.SortedIndex = sortedIndex
            Me.SortIndicator = sortIndicator
            Me.Hidden = hidden
        End Sub
    End Class

    Public Class ColumnHeader
        Public Property VisiblePosition As Integer
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    ''' <summary>Writes a grid as shown (visible columns in order, rows in sort order) to an .xls file.</summary>
    Public Class UltraGridExcelExporter
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>One sheet: the column headers in bold, then a line per row.</summary>
        Public Sub Export(grid As UltraGrid, fileName As String)
            grid.CommitEdit()
            Dim view As DataGridView = grid.View
            Dim columns As List(Of DataGridViewColumn) =
                view.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()

            Using workbook As New HSSFWorkbook()
                Dim sheet As ISheet = workbook.CreateSheet("Sheet1")
                Dim headerFont As IFont = workbook.CreateFont()
                headerFont.IsBold = True
                Dim headerStyle As ICellStyle = workbook.CreateCellStyle()
                headerStyle.SetFont(headerFont)

                Dim headerRow As IRow = sheet.CreateRow(0)
                For i As Integer = 0 To columns.Count - 1
                    Dim cell As ICell = headerRow.CreateCell(i)
                    cell.SetCellValue(columns(i).HeaderText)
                    cell.CellStyle = headerStyle
                    ' Sheet widths are in 1/256 of a character, about 7 pixels.
                    sheet.SetColumnWidth(i, Math.Min(255 * 256, columns(i).Width * 256 \ 7))
                Next

                Dim rowIndex As Integer = 1
                For Each viewRow As DataGridViewRow In view.Rows
                    If viewRow.IsNewRow Then
                        Continue For
                    End If
                    Dim row As IRow = sheet.CreateRow(rowIndex)
                    For i As Integer = 0 To columns.Count - 1
                        SetCellValue(row.CreateCell(i), viewRow.Cells(columns(i).Index).Value)
                    Next
                    rowIndex += 1
                Next

                Using stream As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                    workbook.Write(stream)
                End Using
            End Using
        End Sub

        ''' <summary>Numbers stay numbers; empty values leave the cell blank; the rest is text.</summary>
        Private Shared Sub SetCellValue(cell As ICell, value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                Return
            End If
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.SByte To TypeCode.Decimal
                    cell.SetCellValue(Convert.ToDouble(value))
                Case TypeCode.Boolean
                    cell.SetCellValue(CBool(value))
                Case Else
                    cell.SetCellValue(value.ToString())
            End Select
        End Sub
    End Class

End Namespace
