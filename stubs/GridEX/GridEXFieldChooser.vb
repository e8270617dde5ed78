' Stands in for the grid control library, which is not available here: the small window where
' the grid's columns are ticked shown or hidden.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Public Class GridEXFieldChooser
    Inherits Form
    Private ReadOnly _list As New CheckedListBox

    Friend Sub New(ByVal table As GridEXTable, ByVal caption As String, ByVal sortByCaption As Boolean)
        Text = caption
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Size = New Size(220, 280)
        Dim columns As New List(Of GridEXColumn)(table.Columns)
        If sortByCaption Then columns.Sort(Function(a, b) String.Compare(a.Caption, b.Caption, StringComparison.CurrentCultureIgnoreCase))
        _list.Dock = DockStyle.Fill
        _list.CheckOnClick = True
        _list.IntegralHeight = False
        For Each col As GridEXColumn In columns
            _list.Items.Add(col, col.Visible)
        Next
        AddHandler _list.ItemCheck, Sub(sender, e) DirectCast(_list.Items(e.Index), GridEXColumn).Visible = (e.NewValue = CheckState.Checked)
        Controls.Add(_list)
    End Sub
End Class
