' Stands in for the grid control library, which is not available here: the grid, drawn by itself
' on a WinForms control. Rows come from a bound list (DataSource) or from AddItem; they can be
' grouped by columns (RootTable.Groups, or by dropping a column header on the group box); the
' columns come from a layout text (see GridEXLayout).
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Public Class GridEX
    Inherits Control
    Implements ISupportInitialize

    Private Const GroupIndent As Integer = 16
    Private Const TextFlags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
    Private Const GroupBoxPrompt As String = "Перетащите сюда заголовок колонки, чтобы сгруппировать по ней"

    Private Class ColumnSpan
        Public Column As GridEXColumn
        Public Left As Integer
        Public Width As Integer
    End Class

    Private ReadOnly _vScroll As New VScrollBar
    Private ReadOnly _toolTip As New ToolTip
    Private _dataSource As Object
    Private _list As IList
    Private _props As PropertyDescriptorCollection
    Private ReadOnly _items As New List(Of GridEXRow)
    Private _boundRows As New Dictionary(Of Object, GridEXRow)
    ' _top: rows of the first level; _all: every row in tree order; _display: the rows shown.
    Private _top As New List(Of GridEXRow)
    Private _all As New List(Of GridEXRow)
    Private _display As New List(Of GridEXRow)
    Private _current As GridEXRow
    Private _dirty As Boolean
    Private _resetExpansion As Boolean = True
    Private _initCount As Integer
    Private _layout As GridEXLayout
    Private _groupByBoxVisible As Boolean
    Private _imageList As ImageList
    Private _columnScale As Single = 1
    Private _dragColumn As GridEXColumn
    Private _dragStart As Point
    Private _dragging As Boolean
    Private _resizeColumn As GridEXColumn
    Private _resizeStartX As Integer
    Private _resizeStartWidth As Integer
    Private _resizeScale As Single = 1
    Private _searchText As String = String.Empty
    Private _searchTime As DateTime
    Private _toolTipShown As String = String.Empty

    Public Event RowDoubleClick(ByVal sender As Object, ByVal e As RowActionEventArgs)
    ''' <summary>Raised for each record row as it is painted, after its images and tool tips are cleared.</summary>
    Public Event FormattingRow(ByVal sender As Object, ByVal e As RowLoadEventArgs)
    ''' <summary>Raised for each row (group headers too) when the rows are built again.</summary>
    Public Event LoadingRow(ByVal sender As Object, ByVal e As RowLoadEventArgs)

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        RootTable = New GridEXTable(Me)
        BackColor = SystemColors.Window
        _vScroll.Dock = DockStyle.Right
        _vScroll.Visible = False
        AddHandler _vScroll.ValueChanged, Sub(sender, e) Invalidate()
        Controls.Add(_vScroll)
    End Sub

#Region "Properties"
    Public ReadOnly Property RootTable As GridEXTable

    Public ReadOnly Property Tables As GridEXTable()
        Get
            Return New GridEXTable() {RootTable}
        End Get
    End Property

    ''' <summary>A BindingSource, DataView, DataTable or other list; its rows replace the AddItem rows.</summary>
    Public Property DataSource As Object
        Get
            Return _dataSource
        End Get
        Set(ByVal value As Object)
            If TypeOf _list Is IBindingList Then RemoveHandler DirectCast(_list, IBindingList).ListChanged, AddressOf OnListChanged
            _dataSource = value
            _list = If(value Is Nothing, Nothing, TryCast(ListBindingHelper.GetList(value), IList))
            If TypeOf _list Is IBindingList Then AddHandler DirectCast(_list, IBindingList).ListChanged, AddressOf OnListChanged
            _props = Nothing
            _boundRows.Clear()
            _resetExpansion = True
            MarkDirty()
        End Set
    End Property

    ''' <summary>Sets the columns and groupings from the layout's text.</summary>
    Public Property DesignTimeLayout As GridEXLayout
        Get
            Return _layout
        End Get
        Set(ByVal value As GridEXLayout)
            _layout = value
            If value IsNot Nothing Then RootTable.ApplyLayout(value.LayoutString)
        End Set
    End Property

    ''' <summary>Shows the strip above the column headers where a header is dropped to group by it.</summary>
    Public Property GroupByBoxVisible As Boolean
        Get
            Return _groupByBoxVisible
        End Get
        Set(ByVal value As Boolean)
            _groupByBoxVisible = value
            UpdateScrollBar()
            Invalidate()
        End Set
    End Property

    Public Property ImageList As ImageList
        Get
            Return _imageList
        End Get
        Set(ByVal value As ImageList)
            _imageList = value
            Invalidate()
        End Set
    End Property

    ''' <summary>Stretches or shrinks the shown columns to the grid's width.</summary>
    Public Property ColumnAutoResize As Boolean

    ''' <summary>True hides the columns the rows are grouped by.</summary>
    Public Property HideColumnsWhenGrouped As InheritableBoolean

    Public Property HideSelection As HideSelection
    Public Property IncrementalSearchMode As IncrementalSearchMode
    Public Property VisualStyle As VisualStyle

    ' Kept for the designer only: cells are not edited in place, there is no filter row, the
    ' texts are this grid's own, and Enter goes to the KeyDown handlers.
    Public Property AllowEdit As InheritableBoolean
    Public Property BoundMode As BoundMode
    Public Property BuiltInTextsData As String
    Public Property EnterKeyBehavior As EnterKeyBehavior
    Public Property FilterRowUpdateMode As FilterRowUpdateMode
    Public Property FocusCellDisplayMode As FocusCellDisplayMode
    Public Property GroupExpandBoxStyle As ExpandBoxStyle
#End Region

#Region "Rows"
    Public ReadOnly Property CurrentRow As GridEXRow
        Get
            EnsureRows()
            Return _current
        End Get
    End Property

    ''' <summary>0-based position of the current row among the rows shown; -1 for none.</summary>
    Public Property Row As Integer
        Get
            EnsureRows()
            Return _display.IndexOf(_current)
        End Get
        Set(ByVal value As Integer)
            EnsureRows()
            If value = -1 Then
                _current = Nothing
            ElseIf value < 0 OrElse value >= _display.Count Then
                Throw New ArgumentOutOfRangeException(NameOf(value))
            Else
                _current = _display(value)
                EnsureVisible()
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>The number of rows shown (group headers and records of open groups).</summary>
    Public ReadOnly Property RowCount As Integer
        Get
            EnsureRows()
            Return _display.Count
        End Get
    End Property

    ''' <summary>The rows of the first level: group headers when grouped, else the records.</summary>
    Public Function GetRows() As GridEXRow()
        EnsureRows()
        Return _top.ToArray()
    End Function

    Public Sub MoveFirst()
        EnsureRows()
        If _display.Count > 0 Then Row = 0
    End Sub

    ''' <summary>
    ''' Makes the first record whose cell in the column matches the value the current row, opening
    ''' any closed groups above it. The search starts at the current row (startRow -1) or at the
    ''' shown row startRow, forwards (direction 1) or backwards (-1). Tells whether one was found.
    ''' </summary>
    Public Function Find(ByVal column As GridEXColumn, ByVal condition As ConditionOperator, ByVal value As Object,
                         ByVal startRow As Integer, ByVal direction As Integer) As Boolean
        EnsureRows()
        Dim stepBy As Integer = If(direction < 0, -1, 1)
        Dim i As Integer
        If startRow >= 0 Then
            i = _all.IndexOf(_display(startRow))
        Else
            i = _all.IndexOf(_current)
        End If
        If i < 0 Then i = If(stepBy > 0, 0, _all.Count - 1)
        While i >= 0 AndAlso i < _all.Count
            Dim found As GridEXRow = _all(i)
            ' The condition argument is ignored here: this stub only matches values that are
            ' equal, whereas the library's Find applies the given condition operator.
            If found.RowType = RowType.Record AndAlso ValuesEqual(NormalValue(found.GetValue(column)), NormalValue(value)) Then
                Dim p As GridEXRow = found.ParentRow
                While p IsNot Nothing
                    p.InitExpanded(True)
                    p = p.ParentRow
                End While
                _current = found
                BuildDisplay()
                UpdateScrollBar()
                EnsureVisible()
                Invalidate()
                Return True
            End If
            i += stepBy
        End While
        Return False
    End Function

    ''' <summary>Adds an unbound row (shown while no DataSource is set) and returns it to be filled.</summary>
    Public Function AddItem() As GridEXRow
        Dim row As New GridEXRow(Me, RowType.Record, Nothing)
        _items.Add(row)
        MarkDirty()
        Return row
    End Function

    Public Sub ClearItems()
        _items.Clear()
        _resetExpansion = True
        MarkDirty()
    End Sub

    ''' <summary>Reads the rows again from the list, keeping the groups' expansion, and repaints.</summary>
    Public Overrides Sub Refresh()
        _dirty = True
        MyBase.Refresh()
    End Sub
#End Region

#Region "Layout and field chooser"
    ''' <summary>Writes the columns (order, width, visibility), groupings and group box as layout text.</summary>
    Public Sub SaveLayoutFile(ByVal stream As Stream)
        Using writer As New StreamWriter(stream, New UTF8Encoding(False), 1024, True)
            writer.Write(RootTable.GetLayout())
        End Using
    End Sub

    Public Sub LoadLayoutFile(ByVal stream As Stream)
        Using reader As New StreamReader(stream, Encoding.UTF8, True, 1024, True)
            RootTable.ApplyLayout(reader.ReadToEnd())
        End Using
    End Sub

    ''' <summary>Opens a small window beside the grid to tick the table's columns shown or hidden.</summary>
    Public Function ShowFieldChooser(ByVal owner As Form, ByVal caption As String, ByVal table As GridEXTable,
                                     ByVal sortByCaption As Boolean) As GridEXFieldChooser
        Dim chooser As New GridEXFieldChooser(table, caption, sortByCaption)
        chooser.Location = PointToScreen(New Point(Math.Max(0, ClientSize.Width - chooser.Width), 0))
        If owner Is Nothing Then chooser.Show() Else chooser.Show(owner)
        Return chooser
    End Function
#End Region

#Region "Building the rows"
    Friend Sub OnGroupingChanged()
        _resetExpansion = True
        MarkDirty()
    End Sub

    Friend Sub OnRowChanged()
        MarkDirty()
    End Sub

    Friend Sub OnExpandedChanged(ByVal row As GridEXRow)
        If Not _all.Contains(row) Then Exit Sub
        BuildDisplay()
        UpdateScrollBar()
        Invalidate()
    End Sub

    Friend Function DisplayIndexOf(ByVal row As GridEXRow) As Integer
        EnsureRows()
        Return _display.IndexOf(row)
    End Function

    Friend Function FindProperty(ByVal name As String) As PropertyDescriptor
        If _list Is Nothing Then Return Nothing
        If _props Is Nothing Then _props = ListBindingHelper.GetListItemProperties(_list)
        Return _props.Find(name, True)
    End Function

    Private Sub OnListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        Select Case e.ListChangedType
            Case ListChangedType.Reset
                ' A reload (the table cleared and filled again) opens all groups again.
                _props = Nothing
                _resetExpansion = True
            Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorChanged, ListChangedType.PropertyDescriptorDeleted
                _props = Nothing
        End Select
        MarkDirty()
    End Sub

    Private Sub MarkDirty()
        _dirty = True
        If InvokeRequired Then
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() Invalidate()))
        Else
            Invalidate()
        End If
    End Sub

    ''' <summary>Builds the rows again when the list, the grouping or a value changed.</summary>
    Private Sub EnsureRows()
        If Not _dirty OrElse _initCount > 0 Then Exit Sub
        _dirty = False
        Dim oldPosition As Integer = _display.IndexOf(_current)
        Dim oldCurrent As GridEXRow = _current
        Dim oldHeaderPath As String = Nothing
        If oldCurrent IsNot Nothing AndAlso oldCurrent.RowType = RowType.GroupHeader Then oldHeaderPath = PathOf(oldCurrent)
        Dim states As New Dictionary(Of String, Boolean)
        If Not _resetExpansion Then
            For Each r As GridEXRow In _all
                If r.RowType = RowType.GroupHeader Then states(PathOf(r)) = r.Expanded
            Next
        End If
        _resetExpansion = False

        Dim records As New List(Of GridEXRow)
        If _list IsNot Nothing Then
            Dim rows As New Dictionary(Of Object, GridEXRow)
            For i As Integer = 0 To _list.Count - 1
                Dim item As Object = _list(i)
                Dim key As Object = If(TypeOf item Is DataRowView, DirectCast(item, DataRowView).Row, item)
                Dim row As GridEXRow = Nothing
                If rows.ContainsKey(key) OrElse Not _boundRows.TryGetValue(key, row) Then row = New GridEXRow(Me, RowType.Record, item)
                row.Item = item
                row.Index = i
                rows(key) = row
                records.Add(row)
            Next
            _boundRows = rows
        Else
            For i As Integer = 0 To _items.Count - 1
                _items(i).Index = i
                records.Add(_items(i))
            Next
        End If

        _top = GroupRows(records, 0, Nothing, states)
        _all = New List(Of GridEXRow)
        AddTree(_top, _all)
        If oldCurrent IsNot Nothing AndAlso oldCurrent.RowType = RowType.Record AndAlso records.Contains(oldCurrent) Then
            _current = oldCurrent
        ElseIf oldHeaderPath IsNot Nothing Then
            _current = _all.Find(Function(r) r.RowType = RowType.GroupHeader AndAlso PathOf(r) = oldHeaderPath)
        Else
            _current = Nothing
        End If
        BuildDisplay()
        If _current Is Nothing AndAlso _display.Count > 0 Then _current = _display(Math.Max(0, Math.Min(oldPosition, _display.Count - 1)))
        For Each r As GridEXRow In _all
            RaiseEvent LoadingRow(Me, New RowLoadEventArgs(r))
        Next
        UpdateScrollBar()
    End Sub

    ''' <summary>Groups the records by the grouping of this level; groups sorted by value, empty last.</summary>
    Private Function GroupRows(ByVal records As List(Of GridEXRow), ByVal level As Integer, ByVal parent As GridEXRow,
                               ByVal states As Dictionary(Of String, Boolean)) As List(Of GridEXRow)
        If level >= RootTable.Groups.Count Then
            For Each r As GridEXRow In records
                r.ParentRow = parent
                r.Level = level
            Next
            Return records
        End If
        Dim column As GridEXColumn = RootTable.Groups(level).Column
        Dim keys As New List(Of Object)
        Dim buckets As New List(Of List(Of GridEXRow))
        For Each r As GridEXRow In records
            Dim value As Object = NormalValue(r.GetValue(column))
            Dim k As Integer = keys.FindIndex(Function(x) ValuesEqual(x, value))
            If k < 0 Then
                keys.Add(value)
                buckets.Add(New List(Of GridEXRow))
                k = keys.Count - 1
            End If
            buckets(k).Add(r)
        Next
        Dim order As New List(Of Integer)
        For k As Integer = 0 To keys.Count - 1
            order.Add(k)
        Next
        order.Sort(Function(a, b) CompareValues(keys(a), keys(b)))
        Dim headers As New List(Of GridEXRow)
        For Each k As Integer In order
            Dim header As New GridEXRow(Me, RowType.GroupHeader, Nothing)
            header.GroupValue = keys(k)
            header.GroupCaption = ValueText(keys(k))
            header.GroupColumn = column
            header.Level = level
            header.ParentRow = parent
            Dim expanded As Boolean
            If states.TryGetValue(PathOf(header), expanded) Then header.InitExpanded(expanded)
            header.ChildList = GroupRows(buckets(k), level + 1, header, states)
            headers.Add(header)
        Next
        Return headers
    End Function

    Private Shared Sub AddTree(ByVal rows As List(Of GridEXRow), ByVal target As List(Of GridEXRow))
        For Each r As GridEXRow In rows
            target.Add(r)
            AddTree(r.ChildList, target)
        Next
    End Sub

    Private Sub BuildDisplay()
        _display = New List(Of GridEXRow)
        AddShown(_top)
        ' A current row hidden in a closed group passes to the nearest header shown.
        While _current IsNot Nothing AndAlso Not _display.Contains(_current)
            _current = _current.ParentRow
        End While
    End Sub

    Private Sub AddShown(ByVal rows As List(Of GridEXRow))
        For Each r As GridEXRow In rows
            _display.Add(r)
            If r.Expanded Then AddShown(r.ChildList)
        Next
    End Sub

    Private Shared Function PathOf(ByVal header As GridEXRow) As String
        Dim path As String = String.Empty
        Dim r As GridEXRow = header
        While r IsNot Nothing
            path = r.GroupColumn.Key & "=" & ValueText(r.GroupValue) & ChrW(1) & path
            r = r.ParentRow
        End While
        Return path
    End Function

    Private Shared Function NormalValue(ByVal value As Object) As Object
        If TypeOf value Is DBNull Then Return Nothing
        Return value
    End Function

    Private Shared Function ValueText(ByVal value As Object) As String
        Return Convert.ToString(NormalValue(value))
    End Function

    Private Shared Function IsNumber(ByVal value As Object) As Boolean
        Select Case Type.GetTypeCode(value.GetType())
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

    ''' <summary>Numbers compare by value, other values by their text; empty equals empty only.</summary>
    Private Shared Function ValuesEqual(ByVal a As Object, ByVal b As Object) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return a Is Nothing AndAlso b Is Nothing
        If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a) = Convert.ToDecimal(b)
        Return String.Equals(Convert.ToString(a), Convert.ToString(b))
    End Function

    Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
        If a Is Nothing OrElse b Is Nothing Then Return If(a Is Nothing, 1, 0) - If(b Is Nothing, 1, 0)
        If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
        If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return DirectCast(a, IComparable).CompareTo(b)
        Return String.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture)
    End Function
#End Region

#Region "Drawing"
    Private ReadOnly Property RowHeight As Integer
        Get
            Dim h As Integer = Font.Height + 6
            If _imageList IsNot Nothing Then h = Math.Max(h, _imageList.ImageSize.Height + 4)
            Return h
        End Get
    End Property

    Private ReadOnly Property GroupBoxHeight As Integer
        Get
            Return If(_groupByBoxVisible, RowHeight + 12, 0)
        End Get
    End Property

    Private ReadOnly Property RowsTop As Integer
        Get
            Return GroupBoxHeight + RowHeight
        End Get
    End Property

    Private ReadOnly Property RowCapacity As Integer
        Get
            Return Math.Max(1, (ClientSize.Height - RowsTop) \ RowHeight)
        End Get
    End Property

    Private ReadOnly Property InnerWidth As Integer
        Get
            Return ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0)
        End Get
    End Property

    Private ReadOnly Property RecordIndent As Integer
        Get
            Return GroupIndent * RootTable.Groups.Count
        End Get
    End Property

    Private Function ColumnSpans() As List(Of ColumnSpan)
        Dim hideGrouped As Boolean = HideColumnsWhenGrouped = InheritableBoolean.True
        Dim shown As New List(Of GridEXColumn)
        Dim total As Integer = 0
        For Each col As GridEXColumn In RootTable.Columns
            If col.Visible AndAlso Not (hideGrouped AndAlso RootTable.Groups.Contains(col)) Then
                shown.Add(col)
                total += col.Width
            End If
        Next
        Dim left As Integer = RecordIndent
        Dim available As Integer = InnerWidth - left
        _columnScale = If(ColumnAutoResize AndAlso total > 0 AndAlso available > 0, CSng(available / total), 1.0F)
        Dim spans As New List(Of ColumnSpan)
        For Each col As GridEXColumn In shown
            Dim w As Integer = CInt(col.Width * _columnScale)
            spans.Add(New ColumnSpan With {.Column = col, .Left = left, .Width = w})
            left += w
        Next
        Return spans
    End Function

    Private Shared Function SpanAt(ByVal x As Integer, ByVal spans As List(Of ColumnSpan)) As ColumnSpan
        Return spans.Find(Function(s) x >= s.Left AndAlso x < s.Left + s.Width)
    End Function

    Private Function GroupChipBounds() As List(Of Rectangle)
        Dim chips As New List(Of Rectangle)
        Dim x As Integer = 6
        For Each g As GridEXGroup In RootTable.Groups
            Dim w As Integer = TextRenderer.MeasureText(g.Column.Caption & "  ×", Font).Width + 12
            chips.Add(New Rectangle(x, 6, w, RowHeight))
            x += w + 6
        Next
        Return chips
    End Function

    Private Function RowAt(ByVal y As Integer) As Integer
        If y < RowsTop Then Return -1
        Dim i As Integer = _vScroll.Value + (y - RowsTop) \ RowHeight
        Return If(i < _display.Count, i, -1)
    End Function

    Private Function StyleColor(ByVal office As Color, ByVal standard As Color) As Color
        Return If(VisualStyle = VisualStyle.Office2007, office, standard)
    End Function

    Private Sub UpdateScrollBar()
        If _initCount > 0 Then Exit Sub
        Dim capacity As Integer = RowCapacity
        If _display.Count > capacity Then
            _vScroll.Maximum = _display.Count - 1
            _vScroll.LargeChange = capacity
            _vScroll.SmallChange = 1
            If _vScroll.Value > _display.Count - capacity Then _vScroll.Value = _display.Count - capacity
            _vScroll.Visible = True
        Else
            _vScroll.Value = 0
            _vScroll.Visible = False
        End If
    End Sub

    Private Sub EnsureVisible()
        Dim i As Integer = _display.IndexOf(_current)
        If i < 0 OrElse Not _vScroll.Visible Then Exit Sub
        If i < _vScroll.Value Then
            _vScroll.Value = i
        ElseIf i >= _vScroll.Value + RowCapacity Then
            _vScroll.Value = Math.Min(i - RowCapacity + 1, _vScroll.Maximum - _vScroll.LargeChange + 1)
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        EnsureRows()
        Dim g As Graphics = e.Graphics
        g.Clear(BackColor)
        Dim rh As Integer = RowHeight
        Dim width As Integer = InnerWidth
        Dim spans As List(Of ColumnSpan) = ColumnSpans()
        Using gridPen As New Pen(Color.FromArgb(208, 215, 229))
            If _groupByBoxVisible Then
                Using boxBrush As New SolidBrush(StyleColor(Color.FromArgb(201, 217, 239), SystemColors.ControlDark))
                    g.FillRectangle(boxBrush, 0, 0, width, GroupBoxHeight)
                End Using
                If RootTable.Groups.Count = 0 Then
                    TextRenderer.DrawText(g, GroupBoxPrompt, Font, New Rectangle(6, 0, width - 12, GroupBoxHeight), SystemColors.ControlText, TextFlags)
                Else
                    Dim chips As List(Of Rectangle) = GroupChipBounds()
                    For i As Integer = 0 To chips.Count - 1
                        g.FillRectangle(SystemBrushes.Control, chips(i))
                        g.DrawRectangle(SystemPens.ControlDarkDark, chips(i))
                        TextRenderer.DrawText(g, RootTable.Groups(i).Column.Caption & "  ×", Font, chips(i), SystemColors.ControlText, TextFlags Or TextFormatFlags.HorizontalCenter)
                    Next
                End If
            End If
            Dim headerTop As Integer = GroupBoxHeight
            Using headerBrush As New SolidBrush(StyleColor(Color.FromArgb(221, 234, 250), SystemColors.Control))
                g.FillRectangle(headerBrush, 0, headerTop, width, rh)
            End Using
            For Each s As ColumnSpan In spans
                TextRenderer.DrawText(g, s.Column.Caption, Font, New Rectangle(s.Left + 3, headerTop, s.Width - 5, rh), SystemColors.ControlText, TextFlags)
                g.DrawLine(SystemPens.ControlDark, s.Left + s.Width - 1, headerTop + 2, s.Left + s.Width - 1, headerTop + rh - 3)
            Next
            g.DrawLine(SystemPens.ControlDark, 0, headerTop + rh - 1, width, headerTop + rh - 1)
            Dim y As Integer = RowsTop
            For i As Integer = _vScroll.Value To _display.Count - 1
                If y >= ClientSize.Height Then Exit For
                DrawRow(g, _display(i), y, rh, width, spans, gridPen)
                y += rh
            Next
        End Using
        MyBase.OnPaint(e)
    End Sub

    Private Sub DrawRow(ByVal g As Graphics, ByVal row As GridEXRow, ByVal y As Integer, ByVal rh As Integer, ByVal width As Integer,
                        ByVal spans As List(Of ColumnSpan), ByVal gridPen As Pen)
        Dim selected As Boolean = row Is _current
        Dim back As Color = BackColor
        Dim fore As Color = ForeColor
        If selected AndAlso (Focused OrElse HideSelection = HideSelection.Highlight) Then
            back = SystemColors.Highlight
            fore = SystemColors.HighlightText
        ElseIf selected Then
            back = SystemColors.Control
        ElseIf row.RowType = RowType.GroupHeader Then
            back = StyleColor(Color.FromArgb(234, 241, 251), SystemColors.ControlLight)
        End If
        If row.RowType = RowType.GroupHeader Then
            Dim x As Integer = row.Level * GroupIndent
            Using backBrush As New SolidBrush(back)
                g.FillRectangle(backBrush, x, y, width - x, rh)
            End Using
            Dim box As New Rectangle(x + 4, y + (rh - 9) \ 2, 8, 8)
            g.FillRectangle(Brushes.White, box)
            g.DrawRectangle(Pens.Gray, box)
            g.DrawLine(Pens.Black, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
            If Not row.Expanded Then g.DrawLine(Pens.Black, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
            Using bold As New Font(Font, FontStyle.Bold)
                TextRenderer.DrawText(g, row.GroupColumn.Caption & ": " & row.GroupCaption & " (" & row.Children & ")", bold,
                                      New Rectangle(x + 16, y, width - x - 16, rh), fore, TextFlags)
            End Using
            g.DrawLine(gridPen, x, y + rh - 1, width, y + rh - 1)
            Exit Sub
        End If
        row.ResetFormatting()
        RaiseEvent FormattingRow(Me, New RowLoadEventArgs(row))
        Using backBrush As New SolidBrush(back)
            g.FillRectangle(backBrush, RecordIndent, y, width - RecordIndent, rh)
        End Using
        For Each s As ColumnSpan In spans
            Dim cell As GridEXCell = row.GetCell(s.Column)
            Dim textLeft As Integer = s.Left + 3
            If _imageList IsNot Nothing AndAlso cell.ImageIndex >= 0 AndAlso cell.ImageIndex < _imageList.Images.Count Then
                _imageList.Draw(g, s.Left + 2, y + (rh - _imageList.ImageSize.Height) \ 2, cell.ImageIndex)
                textLeft += _imageList.ImageSize.Width + 2
            End If
            TextRenderer.DrawText(g, ValueText(cell.Value), Font, New Rectangle(textLeft, y, s.Left + s.Width - textLeft - 2, rh), fore, TextFlags)
            g.DrawLine(gridPen, s.Left + s.Width - 1, y, s.Left + s.Width - 1, y + rh - 1)
        Next
        g.DrawLine(gridPen, RecordIndent, y + rh - 1, width, y + rh - 1)
    End Sub
#End Region

#Region "Mouse and keys"
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Focus()
        EnsureRows()
        If e.Button <> MouseButtons.Left Then Exit Sub
        If e.Y < GroupBoxHeight Then
            ' A click on a grouping in the group box removes it.
            Dim chips As List(Of Rectangle) = GroupChipBounds()
            For i As Integer = 0 To chips.Count - 1
                If chips(i).Contains(e.Location) Then
                    RootTable.Groups.RemoveAt(i)
                    Exit Sub
                End If
            Next
            Exit Sub
        End If
        If e.Y < RowsTop Then
            Dim spans As List(Of ColumnSpan) = ColumnSpans()
            For Each s As ColumnSpan In spans
                If Math.Abs(e.X - (s.Left + s.Width)) <= 3 Then
                    _resizeColumn = s.Column
                    _resizeStartX = e.X
                    _resizeStartWidth = s.Width
                    _resizeScale = _columnScale
                    Exit Sub
                End If
            Next
            Dim hit As ColumnSpan = SpanAt(e.X, spans)
            If hit IsNot Nothing Then
                _dragColumn = hit.Column
                _dragStart = e.Location
                _dragging = False
            End If
            Exit Sub
        End If
        Dim index As Integer = RowAt(e.Y)
        If index < 0 Then Exit Sub
        Dim row As GridEXRow = _display(index)
        _current = row
        Dim boxLeft As Integer = row.Level * GroupIndent
        If row.RowType = RowType.GroupHeader AndAlso e.X >= boxLeft AndAlso e.X < boxLeft + 16 Then row.Expanded = Not row.Expanded
        EnsureVisible()
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _resizeColumn IsNot Nothing Then
            _resizeColumn.Width = CInt(Math.Max(20, _resizeStartWidth + e.X - _resizeStartX) / _resizeScale)
            Exit Sub
        End If
        If _dragColumn IsNot Nothing Then
            If Not _dragging AndAlso (Math.Abs(e.X - _dragStart.X) > 4 OrElse Math.Abs(e.Y - _dragStart.Y) > 4) Then
                _dragging = True
                Cursor = Cursors.Hand
            End If
            Exit Sub
        End If
        Dim spans As List(Of ColumnSpan) = ColumnSpans()
        Dim onBorder As Boolean = e.Y >= GroupBoxHeight AndAlso e.Y < RowsTop AndAlso spans.Exists(Function(s) Math.Abs(e.X - (s.Left + s.Width)) <= 3)
        Cursor = If(onBorder, Cursors.VSplit, Cursors.Default)
        Dim tip As String = String.Empty
        Dim index As Integer = RowAt(e.Y)
        If index >= 0 AndAlso _display(index).RowType = RowType.Record Then
            Dim s As ColumnSpan = SpanAt(e.X, spans)
            If s IsNot Nothing Then tip = _display(index).GetCell(s.Column).ToolTipText
        End If
        If tip <> _toolTipShown Then
            _toolTipShown = tip
            _toolTip.SetToolTip(Me, tip)
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If _dragging AndAlso _dragColumn IsNot Nothing Then
            If e.Y >= 0 AndAlso e.Y < GroupBoxHeight Then
                If Not RootTable.Groups.Contains(_dragColumn) Then RootTable.Groups.Add(_dragColumn)
            ElseIf e.Y >= GroupBoxHeight AndAlso e.Y < RowsTop Then
                Dim target As ColumnSpan = SpanAt(e.X, ColumnSpans())
                If target IsNot Nothing AndAlso target.Column IsNot _dragColumn Then
                    RootTable.Columns.Move(_dragColumn, target.Column.Index)
                    Invalidate()
                End If
            End If
        End If
        _dragColumn = Nothing
        _dragging = False
        _resizeColumn = Nothing
        Cursor = Cursors.Default
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        If e.Button <> MouseButtons.Left OrElse RowAt(e.Y) < 0 OrElse _current Is Nothing Then Exit Sub
        Dim row As GridEXRow = _current
        If row.RowType = RowType.GroupHeader AndAlso e.X >= row.Level * GroupIndent + 16 Then row.Expanded = Not row.Expanded
        RaiseEvent RowDoubleClick(Me, New RowActionEventArgs(row))
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If Not _vScroll.Visible Then Exit Sub
        _vScroll.Value = Math.Max(0, Math.Min(_vScroll.Value - Math.Sign(e.Delta) * 3, _vScroll.Maximum - _vScroll.LargeChange + 1))
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Handled Then Exit Sub
        EnsureRows()
        If _display.Count = 0 Then Exit Sub
        Dim index As Integer = _display.IndexOf(_current)
        Select Case e.KeyCode
            Case Keys.Up
                index -= 1
            Case Keys.Down
                index += 1
            Case Keys.PageUp
                index -= RowCapacity
            Case Keys.PageDown
                index += RowCapacity
            Case Keys.Home
                index = 0
            Case Keys.End
                index = _display.Count - 1
            Case Keys.Left, Keys.Right
                If _current IsNot Nothing Then _current.Expanded = (e.KeyCode = Keys.Right)
                Exit Sub
            Case Else
                Exit Sub
        End Select
        Row = Math.Max(0, Math.Min(index, _display.Count - 1))
        e.Handled = True
    End Sub

    ''' <summary>Incremental search on the first shown column.</summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.Handled OrElse IncrementalSearchMode = IncrementalSearchMode.None OrElse Char.IsControl(e.KeyChar) Then Exit Sub
        If IncrementalSearchMode = IncrementalSearchMode.FirstCharacter OrElse (DateTime.Now - _searchTime).TotalSeconds > 1 Then _searchText = String.Empty
        _searchTime = DateTime.Now
        _searchText &= e.KeyChar
        EnsureRows()
        Dim spans As List(Of ColumnSpan) = ColumnSpans()
        If spans.Count = 0 OrElse _display.Count = 0 Then Exit Sub
        ' A first letter looks from the next row on, so typing it again steps through the matches.
        Dim start As Integer = Math.Max(0, _display.IndexOf(_current)) + If(_searchText.Length = 1, 1, 0)
        For k As Integer = 0 To _display.Count - 1
            Dim i As Integer = (start + k) Mod _display.Count
            Dim r As GridEXRow = _display(i)
            If r.RowType = RowType.Record AndAlso ValueText(r.GetValue(spans(0).Column)).StartsWith(_searchText, StringComparison.CurrentCultureIgnoreCase) Then
                Row = i
                e.Handled = True
                Exit Sub
            End If
        Next
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        UpdateScrollBar()
    End Sub
#End Region

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        _initCount += 1
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        _initCount = Math.Max(0, _initCount - 1)
        If _initCount = 0 Then MarkDirty()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If TypeOf _list Is IBindingList Then RemoveHandler DirectCast(_list, IBindingList).ListChanged, AddressOf OnListChanged
            _toolTip.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
