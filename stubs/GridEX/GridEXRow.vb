' Stands in for the grid control library, which is not available here: a row of the grid (a
' record or a group header) and its cells.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data

''' <summary>
''' A record row reads and writes its bound list item (a DataRowView for a DataTable) through the
''' column's DataMember; unbound columns, and all columns of AddItem rows, keep their values in
''' the row. A group header row gathers the rows with one value of its grouping column.
''' </summary>
Public Class GridEXRow
    Private ReadOnly _grid As GridEX
    Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _cellsByColumn As New Dictionary(Of GridEXColumn, GridEXCell)
    Private _expanded As Boolean = True
    Private _editing As Boolean
    Friend Item As Object
    Friend ChildList As New List(Of GridEXRow)
    Friend ParentRow As GridEXRow
    Friend GroupColumn As GridEXColumn
    Friend Level As Integer
    Friend Index As Integer = -1

    Friend Sub New(ByVal grid As GridEX, ByVal type As RowType, ByVal item As Object)
        _grid = grid
        RowType = type
        Me.Item = item
        Cells = New GridEXCellCollection(Me)
    End Sub

    Public ReadOnly Property RowType As RowType
    Public ReadOnly Property Cells As GridEXCellCollection

    Friend ReadOnly Property Grid As GridEX
        Get
            Return _grid
        End Get
    End Property

    ''' <summary>The grouping column's value of this header's rows; Nothing for empty values.</summary>
    Public Property GroupValue As Object

    ''' <summary>The text after the column caption on a group header; starts as the value's text.</summary>
    Public Property GroupCaption As String = String.Empty

    ''' <summary>Whether a group header shows its child rows.</summary>
    Public Property Expanded As Boolean
        Get
            Return RowType = RowType.GroupHeader AndAlso _expanded
        End Get
        Set(ByVal value As Boolean)
            If RowType <> RowType.GroupHeader OrElse _expanded = value Then Exit Property
            _expanded = value
            _grid.OnExpandedChanged(Me)
        End Set
    End Property

    Friend Sub InitExpanded(ByVal value As Boolean)
        _expanded = value
    End Sub

    ''' <summary>The group header this row is under, or Nothing at the top level.</summary>
    Public ReadOnly Property Parent As GridEXRow
        Get
            Return ParentRow
        End Get
    End Property

    ''' <summary>The number of direct child rows (0 for records).</summary>
    Public ReadOnly Property Children As Integer
        Get
            Return ChildList.Count
        End Get
    End Property

    Public Function GetChildRows() As GridEXRow()
        Return ChildList.ToArray()
    End Function

    ''' <summary>A record's position in the bound list or among the AddItem rows; -1 for group headers.</summary>
    Public ReadOnly Property RowIndex As Integer
        Get
            Return If(RowType = RowType.Record, Index, -1)
        End Get
    End Property

    ''' <summary>1-based position among the rows now shown; 0 when hidden in a closed group.</summary>
    Public ReadOnly Property AbsolutePosition As Integer
        Get
            Return _grid.DisplayIndexOf(Me) + 1
        End Get
    End Property

    ''' <summary>Holds the grid's regrouping (and a bound row's changes) until EndEdit.</summary>
    Public Sub BeginEdit()
        _editing = True
        If TypeOf Item Is IEditableObject Then DirectCast(Item, IEditableObject).BeginEdit()
    End Sub

    Public Sub EndEdit()
        _editing = False
        If TypeOf Item Is IEditableObject Then DirectCast(Item, IEditableObject).EndEdit()
        _grid.OnRowChanged()
    End Sub

    Friend Function GetCell(ByVal column As GridEXColumn) As GridEXCell
        Dim cell As GridEXCell = Nothing
        If Not _cellsByColumn.TryGetValue(column, cell) Then
            cell = New GridEXCell(Me, column)
            _cellsByColumn(column) = cell
        End If
        Return cell
    End Function

    Friend Sub ResetFormatting()
        For Each cell As GridEXCell In _cellsByColumn.Values
            cell.ImageIndex = -1
            cell.ToolTipText = String.Empty
        Next
    End Sub

    Friend Function GetValue(ByVal column As GridEXColumn) As Object
        Dim prop As PropertyDescriptor = BoundProperty(column)
        If prop IsNot Nothing Then Return prop.GetValue(Item)
        Dim value As Object = Nothing
        _values.TryGetValue(column.Key, value)
        Return value
    End Function

    Friend Sub SetValue(ByVal column As GridEXColumn, ByVal value As Object)
        Dim prop As PropertyDescriptor = BoundProperty(column)
        If prop IsNot Nothing Then
            ' A DataRow takes DBNull for an empty value; the list reports the change itself.
            If value Is Nothing AndAlso TypeOf Item Is DataRowView Then value = DBNull.Value
            prop.SetValue(Item, value)
        Else
            _values(column.Key) = value
            If Not _editing Then _grid.OnRowChanged()
        End If
    End Sub

    Private Function BoundProperty(ByVal column As GridEXColumn) As PropertyDescriptor
        If Item Is Nothing OrElse String.IsNullOrEmpty(column.DataMember) Then Return Nothing
        Return _grid.FindProperty(column.DataMember)
    End Function
End Class

Public Class GridEXCell
    Private ReadOnly _row As GridEXRow

    Friend Sub New(ByVal row As GridEXRow, ByVal column As GridEXColumn)
        _row = row
        Me.Column = column
    End Sub

    Public ReadOnly Property Column As GridEXColumn

    ''' <summary>The cell's value; writing a bound cell writes the list item (the DataRow).</summary>
    Public Property Value As Object
        Get
            Return _row.GetValue(Column)
        End Get
        Set(ByVal value As Object)
            _row.SetValue(Column, value)
        End Set
    End Property

    ''' <summary>An image of the grid's ImageList drawn in the cell; -1 for none. Set in FormattingRow.</summary>
    Public Property ImageIndex As Integer = -1

    ''' <summary>Shown when the mouse rests on the cell. Set in FormattingRow.</summary>
    Public Property ToolTipText As String = String.Empty
End Class

''' <summary>The cells of a row, one per column of the grid, by column position or key.</summary>
Public Class GridEXCellCollection
    Private ReadOnly _row As GridEXRow

    Friend Sub New(ByVal row As GridEXRow)
        _row = row
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As GridEXCell
        Get
            Return _row.GetCell(Columns(index))
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal key As String) As GridEXCell
        Get
            Return _row.GetCell(Columns(key))
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Columns.Count
        End Get
    End Property

    Private ReadOnly Property Columns As GridEXColumnCollection
        Get
            Return _row.Grid.RootTable.Columns
        End Get
    End Property
End Class
