' Stands in for the grid control library, which is not available here: the grid's table with its
' columns and groupings, and the layout text that describes them.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

''' <summary>
''' A layout as plain text, one entry a line, fields separated by "|":
''' Column|Key|Caption|DataMember|Visible|Width (in column order), Group|Key (in grouping order)
''' and GroupByBox|Visible. An empty DataMember makes an unbound column. Other lines are ignored.
''' </summary>
Public Class GridEXLayout
    Public Property LayoutString As String
End Class

Public Class GridEXColumn
    Private _visible As Boolean = True
    Private _width As Integer = 100
    Friend Table As GridEXTable

    Public Sub New(ByVal key As String, ByVal caption As String, ByVal dataMember As String)
        Me.Key = key
        Me.Caption = caption
        Me.DataMember = dataMember
    End Sub

    Public ReadOnly Property Key As String
    Public ReadOnly Property Caption As String
    Public ReadOnly Property DataMember As String

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
            If Table IsNot Nothing Then Table.Grid.Invalidate()
        End Set
    End Property

    Public Property Width As Integer
        Get
            Return _width
        End Get
        Set(ByVal value As Integer)
            _width = Math.Max(10, value)
            If Table IsNot Nothing Then Table.Grid.Invalidate()
        End Set
    End Property

    ''' <summary>Position among the table's columns, which is also the index of its cell.</summary>
    Public ReadOnly Property Index As Integer
        Get
            If Table Is Nothing Then Return -1
            Return Table.Columns.IndexOf(Me)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Caption
    End Function
End Class

Public Class GridEXColumnCollection
    Implements IEnumerable(Of GridEXColumn)
    Private ReadOnly _table As GridEXTable
    Private ReadOnly _list As New List(Of GridEXColumn)

    Friend Sub New(ByVal table As GridEXTable)
        _table = table
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As GridEXColumn
        Get
            Return _list(index)
        End Get
    End Property

    ''' <summary>The column with this key (case ignored); an unknown key throws.</summary>
    Default Public ReadOnly Property Item(ByVal key As String) As GridEXColumn
        Get
            Dim col As GridEXColumn = Find(key)
            If col Is Nothing Then Throw New ArgumentException("No column with key '" & key & "'.", NameOf(key))
            Return col
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function IndexOf(ByVal column As GridEXColumn) As Integer
        Return _list.IndexOf(column)
    End Function

    Friend Function Find(ByVal key As String) As GridEXColumn
        For Each col As GridEXColumn In _list
            If String.Equals(col.Key, key, StringComparison.OrdinalIgnoreCase) Then Return col
        Next
        Return Nothing
    End Function

    Friend Sub Replace(ByVal columns As IEnumerable(Of GridEXColumn))
        For Each col As GridEXColumn In _list
            col.Table = Nothing
        Next
        _list.Clear()
        For Each col As GridEXColumn In columns
            col.Table = _table
            _list.Add(col)
        Next
    End Sub

    Friend Sub Move(ByVal column As GridEXColumn, ByVal newIndex As Integer)
        _list.Remove(column)
        _list.Insert(Math.Min(newIndex, _list.Count), column)
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of GridEXColumn) Implements IEnumerable(Of GridEXColumn).GetEnumerator
        Return _list.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _list.GetEnumerator()
    End Function
End Class

Public Class GridEXGroup
    Friend Sub New(ByVal column As GridEXColumn)
        Me.Column = column
    End Sub
    Public ReadOnly Property Column As GridEXColumn
End Class

''' <summary>The grid's groupings, outermost first; any change regroups the rows.</summary>
Public Class GridEXGroupCollection
    Implements IEnumerable(Of GridEXGroup)
    Private ReadOnly _table As GridEXTable
    Private ReadOnly _list As New List(Of GridEXGroup)

    Friend Sub New(ByVal table As GridEXTable)
        _table = table
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As GridEXGroup
        Get
            Return _list(index)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    ''' <summary>Groups the rows by this column, inside any groupings already there.</summary>
    Public Function Add(ByVal column As GridEXColumn) As GridEXGroup
        If column Is Nothing Then Throw New ArgumentNullException(NameOf(column))
        Dim group As New GridEXGroup(column)
        _list.Add(group)
        _table.Grid.OnGroupingChanged()
        Return group
    End Function

    Public Sub RemoveAt(ByVal index As Integer)
        _list.RemoveAt(index)
        _table.Grid.OnGroupingChanged()
    End Sub

    Public Sub Clear()
        _list.Clear()
        _table.Grid.OnGroupingChanged()
    End Sub

    Friend Function Contains(ByVal column As GridEXColumn) As Boolean
        Return _list.Exists(Function(g) g.Column Is column)
    End Function

    Friend Sub Replace(ByVal columns As IEnumerable(Of GridEXColumn))
        _list.Clear()
        For Each col As GridEXColumn In columns
            _list.Add(New GridEXGroup(col))
        Next
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of GridEXGroup) Implements IEnumerable(Of GridEXGroup).GetEnumerator
        Return _list.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _list.GetEnumerator()
    End Function
End Class

Public Class GridEXTable
    Friend ReadOnly Grid As GridEX

    Friend Sub New(ByVal grid As GridEX)
        Me.Grid = grid
        Columns = New GridEXColumnCollection(Me)
        Groups = New GridEXGroupCollection(Me)
    End Sub

    Public ReadOnly Property Columns As GridEXColumnCollection
    Public ReadOnly Property Groups As GridEXGroupCollection

    ''' <summary>Replaces the columns and groupings with those of a layout text.</summary>
    Friend Sub ApplyLayout(ByVal text As String)
        Dim cols As New List(Of GridEXColumn)
        Dim groupKeys As New List(Of String)
        Dim groupByBox As String = Nothing
        For Each line As String In If(text, String.Empty).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim f() As String = line.Trim().Split("|"c)
            Select Case f(0)
                Case "Column"
                    If f.Length < 2 OrElse f(1) = String.Empty Then Continue For
                    Dim col As New GridEXColumn(f(1), If(f.Length > 2, f(2), f(1)), If(f.Length > 3, f(3), String.Empty))
                    Dim visible As Boolean
                    If f.Length > 4 AndAlso Boolean.TryParse(f(4), visible) Then col.Visible = visible
                    Dim width As Integer
                    If f.Length > 5 AndAlso Integer.TryParse(f(5), width) Then col.Width = width
                    cols.Add(col)
                Case "Group"
                    If f.Length > 1 Then groupKeys.Add(f(1))
                Case "GroupByBox"
                    If f.Length > 1 Then groupByBox = f(1)
            End Select
        Next
        ' Text with no columns (another format, or an empty file) leaves the grid as it is.
        If cols.Count = 0 Then Exit Sub
        Dim visibleBox As Boolean
        If Boolean.TryParse(groupByBox, visibleBox) Then Grid.GroupByBoxVisible = visibleBox
        Columns.Replace(cols)
        Dim groupCols As New List(Of GridEXColumn)
        For Each key As String In groupKeys
            Dim col As GridEXColumn = Columns.Find(key)
            If col IsNot Nothing Then groupCols.Add(col)
        Next
        Groups.Replace(groupCols)
        Grid.OnGroupingChanged()
    End Sub

    Friend Function GetLayout() As String
        Dim sb As New StringBuilder
        For Each col As GridEXColumn In Columns
            sb.AppendLine(String.Join("|", "Column", col.Key, col.Caption, col.DataMember, col.Visible.ToString(), col.Width.ToString()))
        Next
        For Each g As GridEXGroup In Groups
            sb.AppendLine("Group|" & g.Column.Key)
        Next
        sb.AppendLine("GroupByBox|" & Grid.GroupByBoxVisible.ToString())
        Return sb.ToString()
    End Function
End Class
