' Stand-in for the Infragistics grid, built on DataGridView. The grid keeps its own model of the
' bound table's view: Rows(i) is row i of the view, a cell's Value reads and writes the bound row,
' and column settings (Hidden, Style, ValueList, fixed header) are applied to the shown columns.
' Card-view and styling settings are held without being drawn.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Enum ColumnStyle
        [Default]
        Edit
        CheckBox
        DropDown
        DropDownList
        DropDownValidate
    End Enum

    Public Enum RowConnectorStyle
        [Default]
        None
        Dotted
        Dashed
        Solid
        Inset
        Raised
    End Enum

    Public Enum FixedHeaderIndicator
        [Default]
        Button
        None
        InSwapDropDown
    End Enum

    Public Class ColumnHeader
        Private ReadOnly _column As UltraGridColumn
        Private _fixed As Boolean
        Friend Sub New(column As UltraGridColumn)
            _column = column
        End Sub
        Public Property Caption As String
        Public Property Fixed As Boolean
            Get
                Return _fixed
            End Get
            Set(value As Boolean)
                _fixed = value
                _column.Changed()
            End Set
        End Property
    End Class

    Public Class UltraGridColumn
        Friend Grid As UltraGrid
        Private _hidden As Boolean
        Private _style As ColumnStyle
        Private _valueList As ValueList

        Friend Sub New(key As String, grid As UltraGrid)
            Me.Key = key
            Me.Grid = grid
            Header = New ColumnHeader(Me) With {.Caption = key}
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As ColumnHeader

        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value
                Changed()
            End Set
        End Property

        Public Property Style As ColumnStyle
            Get
                Return _style
            End Get
            Set(value As ColumnStyle)
                _style = value
                Changed()
            End Set
        End Property

        Public Property ValueList As ValueList
            Get
                Return _valueList
            End Get
            Set(value As ValueList)
                _valueList = value
                Changed()
            End Set
        End Property

        Friend ReadOnly Property IsDropDown As Boolean
            Get
                Return _valueList IsNot Nothing AndAlso (_style = ColumnStyle.DropDown OrElse
                    _style = ColumnStyle.DropDownList OrElse _style = ColumnStyle.DropDownValidate)
            End Get
        End Property

        Friend Sub Changed()
            If Grid IsNot Nothing Then Grid.SyncColumns()
        End Sub
    End Class

    Public Class ColumnsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridColumn)

        Default Public Overloads ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                For Each c In Me
                    If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("Key not found: " & key)
            End Get
        End Property
    End Class

    Public Class CardSettings
        Public Property MaxCardAreaRows As Integer
        Public Property ShowCaption As Boolean = True
    End Class

    Public Class UltraGridBand
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Both arguments are ignored in this stub, so the band gets neither key nor parent. In
        ''' Infragistics they set the band's key and its place in the band hierarchy.
        ''' </summary>
        Public Sub New(key As String, parentIndex As Integer)
        End Sub
        Public ReadOnly Property Columns As New ColumnsCollection
        Public Property CardView As Boolean
        Public ReadOnly Property CardSettings As New CardSettings
    End Class

    Public Class BandsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridBand)
    End Class

    Public Class UltraGridOverride
        ''' <summary>
        ''' AllowUpdate is stored but never read. Setting it to False does not stop edits in this
        ''' stub, unlike Infragistics, where it makes the cells read-only.
        ''' </summary>
        Public Property AllowUpdate As DefaultableBoolean
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property BorderStyleRowSelector As UIElementBorderStyle
        Public Property CardAreaAppearance As New Appearance
        Public Property HeaderAppearance As New Appearance
        Public Property RowAppearance As New Appearance
        Public Property RowSelectorAppearance As New Appearance
        Public Property SelectedRowAppearance As New Appearance
        Public Property RowSelectorWidth As Integer
        Public Property RowSpacingAfter As Integer
        Public Property RowSpacingBefore As Integer
        Public Property FixedHeaderIndicator As FixedHeaderIndicator
    End Class

    ''' <summary>The layout of a grid: its bands (band 0 holds the bound columns) and settings.</summary>
    Public Class UltraGridLayout
        Public Sub New()
            Bands.Add(New UltraGridBand())
        End Sub
        Public ReadOnly Property Bands As New BandsCollection
        Public ReadOnly Property BandsSerializer As BandsCollection
            Get
                Return New SerializedBands(Bands)
            End Get
        End Property
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property Appearance As New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property DefaultSelectedBackColor As Color
        Public Property InterBandSpacing As Integer
        Public Property RowConnectorColor As Color
        Public Property RowConnectorStyle As RowConnectorStyle
        Public Property UseFixedHeaders As Boolean

        ''' <summary>A band given by the designer takes the place of band 0.</summary>
        Private Class SerializedBands
            Inherits BandsCollection
            Private ReadOnly _bands As BandsCollection
            Public Sub New(bands As BandsCollection)
                _bands = bands
            End Sub
            ''' <summary>
            ''' Whatever index is asked for, the added band takes the place of band 0. The layout
            ''' therefore never holds more than one band, unlike Infragistics, which keeps every
            ''' band of a hierarchy.
            ''' </summary>
            Protected Overrides Sub InsertItem(index As Integer, item As UltraGridBand)
                _bands(0) = item
            End Sub
        End Class
    End Class

    Public Class UltraGridCell
        Private ReadOnly _row As UltraGridRow
        Public Sub New(row As UltraGridRow, column As UltraGridColumn)
            _row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Column As UltraGridColumn

        Public Property Value As Object
            Get
                Return _row.DataRow(Column.Key)
            End Get
            Set(value As Object)
                _row.DataRow(Column.Key) = If(value, DBNull.Value)
                _row.Grid.CellUpdated(Me)
            End Set
        End Property

        ''' <summary>
        ''' The shown text: the DisplayText of the value-list item whose DataValue is the cell's
        ''' Value, else the Value itself.
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                Dim v = Value
                If Column.ValueList IsNot Nothing Then
                    Dim t = Column.ValueList.FindText(v)
                    If t IsNot Nothing Then Return t
                End If
                If v Is Nothing OrElse v Is DBNull.Value Then Return ""
                Return v.ToString()
            End Get
        End Property

        Public ReadOnly Property Appearance As Appearance
            Get
                Dim grid = _row.Grid
                ' A fresh Appearance is built on each read, seeded only with the stored back
                ' colour, and only BackColor is written back through Changed. Any other setting
                ' made on it is lost, unlike Infragistics, whose cell keeps one Appearance with
                ' all its settings.
                Dim a As New Appearance With {.BackColor = grid.CellColor(_row.Index, Column.Key)}
                a.Changed = Sub() grid.SetCellColor(_row.Index, Column.Key, a.BackColor)
                Return a
            End Get
        End Property
    End Class

    Public Class CellsCollection
        Private ReadOnly _row As UltraGridRow
        Friend Sub New(row As UltraGridRow)
            _row = row
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(_row, _row.Grid.DisplayLayout.Bands(0).Columns(index))
            End Get
        End Property
        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return New UltraGridCell(_row, _row.Grid.DisplayLayout.Bands(0).Columns(key))
            End Get
        End Property
    End Class

    Public Class UltraGridRow
        Friend ReadOnly Grid As UltraGrid
        Friend Sub New(grid As UltraGrid, index As Integer)
            Me.Grid = grid
            Me.Index = index
            Cells = New CellsCollection(Me)
        End Sub
        Friend ReadOnly Index As Integer
        Public ReadOnly Property Cells As CellsCollection
        Friend ReadOnly Property DataRow As DataRow
            Get
                Return Grid.BoundView(Index).Row
            End Get
        End Property
    End Class

    Public Class RowsCollection
        Implements IEnumerable(Of UltraGridRow)
        Private ReadOnly _grid As UltraGrid
        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return If(_grid.BoundView Is Nothing, 0, _grid.BoundView.Count)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                ' Each read builds a new row object, so two reads of the same index give different
                ' objects. Infragistics instead keeps one UltraGridRow for each row.
                Return New UltraGridRow(_grid, index)
            End Get
        End Property
        Public ReadOnly Property Band As UltraGridBand
            Get
                Return _grid.DisplayLayout.Bands(0)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of UltraGridRow) Implements IEnumerable(Of UltraGridRow).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

    ''' <summary>
    ''' A grid of the bound DataTable. Check-box columns toggle on click; drop-down columns offer
    ''' their ValueList on click, store the picked DataValue and raise AfterCellListCloseUp.
    ''' </summary>
    Public Class UltraGrid
        Inherits DataGridView

        Private ReadOnly _colors As New Dictionary(Of String, Color)
        Private _view As DataView

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event AfterCellUpdate As EventHandler(Of CellEventArgs)
        Public Event AfterCellListCloseUp As EventHandler(Of CellEventArgs)

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            Rows = New RowsCollection(Me)
        End Sub

        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        Public Shadows ReadOnly Property Rows As RowsCollection

        Friend ReadOnly Property BoundView As DataView
            Get
                Return _view
            End Get
        End Property

        ''' <summary>
        ''' Binding a table rebuilds band 0's columns from it, each captioned with its column name, and
        ''' raises InitializeLayout.
        ''' </summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                _colors.Clear()
                MyBase.DataSource = Nothing
                ' Only a DataTable or a DataView fills band 0 and raises InitializeLayout. Any
                ' other source leaves the grid with no columns, whereas Infragistics also binds
                ' lists, and binds a DataSet's related tables as child bands.
                If TypeOf value Is DataTable Then
                    _view = CType(value, DataTable).DefaultView
                ElseIf TypeOf value Is DataView Then
                    _view = CType(value, DataView)
                Else
                    _view = Nothing
                End If
                Dim band = DisplayLayout.Bands(0)
                band.Columns.Clear()
                If _view IsNot Nothing Then
                    For Each dc As DataColumn In _view.Table.Columns
                        band.Columns.Add(New UltraGridColumn(dc.ColumnName, Me))
                    Next
                End If
                MyBase.DataSource = value
                SyncColumns()
                If _view IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
            End Set
        End Property

        Public Sub DataBind()
            SyncColumns()
        End Sub

        Friend Sub CellUpdated(cell As UltraGridCell)
            Invalidate()
            RaiseEvent AfterCellUpdate(Me, New CellEventArgs(cell))
        End Sub

        Friend Function CellColor(row As Integer, key As String) As Color
            Dim c As Color
            Return If(_colors.TryGetValue(row & ChrW(0) & key, c), c, Color.Empty)
        End Function

        Friend Sub SetCellColor(row As Integer, key As String, color As Color)
            _colors(row & ChrW(0) & key) = color
            Invalidate()
        End Sub

        Private Function ColumnAt(index As Integer) As UltraGridColumn
            If index < 0 OrElse index >= Columns.Count Then Return Nothing
            Dim key = Columns(index).DataPropertyName
            For Each c In DisplayLayout.Bands(0).Columns
                If c.Key = key Then Return c
            Next
            Return Nothing
        End Function

        ''' <summary>The cell of a bound row under a DataGridView event, or Nothing.</summary>
        Private Function CellAt(columnIndex As Integer, rowIndex As Integer) As UltraGridCell
            Dim c = ColumnAt(columnIndex)
            If c Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= Rows.Count Then Return Nothing
            Return Rows(rowIndex).Cells(c.Key)
        End Function

        ''' <summary>Applies the columns' settings to the shown columns.</summary>
        Friend Sub SyncColumns()
            For Each gc As DataGridViewColumn In Columns
                Dim c = ColumnAt(gc.Index)
                If c Is Nothing Then Continue For
                gc.SortMode = DataGridViewColumnSortMode.NotSortable
                gc.HeaderText = c.Header.Caption
                gc.Visible = Not c.Hidden
                gc.ReadOnly = c.Style = ColumnStyle.CheckBox OrElse c.IsDropDown
                If c.Header.Fixed AndAlso DisplayLayout.UseFixedHeaders Then gc.Frozen = True
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            SyncColumns()
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim cell = CellAt(e.ColumnIndex, e.RowIndex)
            If cell Is Nothing Then Return
            Dim color = CellColor(e.RowIndex, cell.Column.Key)
            If Not color.IsEmpty Then e.CellStyle.BackColor = color
            If cell.Column.Style = ColumnStyle.CheckBox Then
                e.Value = ""
                e.FormattingApplied = True
            ElseIf cell.Column.ValueList IsNot Nothing Then
                e.Value = cell.Text
                e.FormattingApplied = True
            End If
        End Sub

        Private Shared Function IsChecked(value As Object) As Boolean
            If value Is Nothing OrElse value Is DBNull.Value Then Return False
            Dim b As Boolean
            Return Boolean.TryParse(value.ToString(), b) AndAlso b
        End Function

        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim cell = CellAt(e.ColumnIndex, e.RowIndex)
            If cell Is Nothing OrElse cell.Column.Style <> ColumnStyle.CheckBox Then Return
            e.PaintBackground(e.ClipBounds, False)
            Dim box As New Rectangle(e.CellBounds.X + (e.CellBounds.Width - 14) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 14) \ 2, 14, 14)
            Dim state = If(IsChecked(cell.Value), ButtonState.Checked, ButtonState.Normal)
            ControlPaint.DrawCheckBox(e.Graphics, box, state Or ButtonState.Flat)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            Dim cell = CellAt(e.ColumnIndex, e.RowIndex)
            If cell Is Nothing Then Return
            If cell.Column.Style = ColumnStyle.CheckBox Then
                cell.Value = Not IsChecked(cell.Value)
            ElseIf cell.Column.IsDropDown Then
                ShowList(cell, GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False))
            End If
        End Sub

        ''' <summary>Shows the column's value list under the cell; picking an item stores its DataValue.</summary>
        Private Sub ShowList(cell As UltraGridCell, bounds As Rectangle)
            Dim menu As New ContextMenuStrip
            For Each entry In cell.Column.ValueList.SortedItems()
                Dim picked = entry
                menu.Items.Add(entry.DisplayText, Nothing, Sub() PickItem(cell, picked))
            Next
            menu.Show(Me, New Point(bounds.Left, bounds.Bottom))
        End Sub

        ''' <summary>The pick the drop-down makes: the cell takes the item's DataValue.</summary>
        Public Sub PickItem(cell As UltraGridCell, item As ValueListItem)
            cell.Value = item.DataValue
            RaiseEvent AfterCellListCloseUp(Me, New CellEventArgs(cell))
        End Sub

        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            Dim cell = CellAt(e.ColumnIndex, e.RowIndex)
            If cell IsNot Nothing Then RaiseEvent AfterCellUpdate(Me, New CellEventArgs(cell))
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub
    End Class

End Namespace
