' Lists scheduled reminders in a grid and opens the schedule form for the row the user picks.
' Pressing Enter or double-clicking a record row reads its uniqueName, dtExecute, lngInterval,
' agendaLancement and strAgendaStatus cells and passes them, in that order, to
' AppState.ShowSheduleForm. As each record row is formatted, the name gets a tooltip and the
' status chooses the icon in the Image cell. Closing the form clears AppState.ListSheduleForm.
Imports Janus.Windows.GridEX
Imports System.Windows.Forms
Imports System.Drawing
Imports System

Namespace D_Daemon
Public Class frmListShedule

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The reminder grid, which AppState and frmShedule fill with AddItem rows.
    ''' </summary>
    Public Function GetGridEX() As Janus.Windows.GridEX.GridEX
        Return GridEXList
    End Function

    Private Sub GridEXList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridEXList.KeyDown
        ' Only a current record row is acted on: group and header rows hold no reminder values,
        ' and the Nothing check covers an empty grid with no current row.
        If GridEXList.CurrentRow Is Nothing OrElse GridEXList.CurrentRow.RowType <> Janus.Windows.GridEX.RowType.Record Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then

            AppState.ShowSheduleForm(CStr(GridEXList.CurrentRow.Cells.Item("uniqueName").Value), _
                        CDate(GridEXList.CurrentRow.Cells.Item("dtExecute").Value), _
                   CLng(GridEXList.CurrentRow.Cells.Item("lngInterval").Value), _
                  CLng(GridEXList.CurrentRow.Cells.Item("agendaLancement").Value), _
                         CStr(GridEXList.CurrentRow.Cells.Item("strAgendaStatus").Value))

        End If
    End Sub
    ''' <summary>
    ''' Same hand-off as pressing Enter, but only the row type is checked here.
    ''' </summary>
    Private Sub GridEXList_RowDoubleClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowActionEventArgs) Handles GridEXList.RowDoubleClick
        If GridEXList.CurrentRow.RowType <> Janus.Windows.GridEX.RowType.Record Then
            Exit Sub
        End If

        AppState.ShowSheduleForm(CStr(GridEXList.CurrentRow.Cells.Item("uniqueName").Value), _
                        CDate(GridEXList.CurrentRow.Cells.Item("dtExecute").Value), _
                   CLng(GridEXList.CurrentRow.Cells.Item("lngInterval").Value), _
                  CLng(GridEXList.CurrentRow.Cells.Item("agendaLancement").Value), _
                        CStr(GridEXList.CurrentRow.Cells.Item("strAgendaStatus").Value))

    End Sub

    Private Sub GridEXList_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEXList.FormattingRow
        If e.Row.RowType = RowType.Record Then
            e.Row.Cells.Item("uniqueName").ToolTipText = e.Row.Cells.Item("uniqueName").Value

            ' Status text other than these four leaves the Image cell's ImageIndex as it was.
            Select Case e.Row.Cells.Item("strAgendaStatus").Value
                Case "Started"
                    e.Row.Cells.Item("Image").ImageIndex = 5
                Case "Stopped"
                    e.Row.Cells.Item("Image").ImageIndex = 6
                Case "Paused"
                    e.Row.Cells.Item("Image").ImageIndex = 7
                Case "Stopping"
                    e.Row.Cells.Item("Image").ImageIndex = 8
            End Select
        End If
    End Sub
    Private Sub frmListShedule_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Drops the shared reference so AppState no longer holds this form after it closes.
        AppState.ListSheduleForm = Nothing
    End Sub

End Class
End Namespace
