' Drives the pop-up for one scheduled notification: the caller sets JobID, SheduleID (or ShID) and
' TypeJob before showing it. The buttons then open the related job or task, open the main window,
' delete the notification, or move its time. A new time is either an offset from now (amount plus
' unit) or an absolute date, and the radio buttons pick which. After a delete or a reschedule,
' CleanNotifications reloads the shown notifications and refills the list form, reusing the open
' one or creating it. Each database call builds its connection with ApplyConnectionString and
' shows LastError on failure.
Namespace D_Daemon
Public Class frmShedule
    Public JobID As Long
    Public SheduleID As Long
    Public TypeJob As String
    Public Sub New()
        InitializeComponent()
        ' Index 2 selects minutes, so the default offset is 10 minutes. The date picker starts
        ' disabled, which is the state FirstRadioButton_CheckedChanged sets for the offset mode.
        Me.PeriodComboBox.SelectedIndex = 2
        Me.DatePicker.Enabled = False
        ' The setting is a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = (My.Settings.opacity) / 100.0R
        Me.AmountNumericUpDown.Value = 10

    End Sub
    ''' <summary>
    ''' Reads and writes the public SheduleID field, so both names always hold the same value.
    ''' </summary>
    Public Property ShID() As Long
        Get
            Return SheduleID
        End Get
        Set(ByVal value As Long)
            SheduleID = value
        End Set
    End Property
    Private Sub FirstRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstRadioButton.CheckedChanged
        ' CheckedChanged fires both when the button is checked and when it is unchecked. Only one
        ' input mode is editable at a time: amount and unit for an offset, or the date picker for
        ' an absolute date.
        If Me.FirstRadioButton.Checked = True Then
            Me.AmountNumericUpDown.Enabled = True
            Me.PeriodComboBox.Enabled = True
            Me.DatePicker.Enabled = False
        Else
            Me.AmountNumericUpDown.Enabled = False
            Me.PeriodComboBox.Enabled = False
            Me.DatePicker.Enabled = True
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub
    Private Sub btnDirectum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectumButton.Click
        My.Forms.frmWait.Show()
        Dim WP As New BrivaVio.WorkPoint(My.Settings.SQLServer.Trim, My.Settings.DataBase.Trim, My.Settings.TrastedConnection, UserName)
        ' On failure the form is activated again so the error box appears over it. The form closes
        ' in both cases.
        If Not WP.OpenMainWindow(EntryKey) Then
            Me.Activate()
            MessageBox.Show(WP.LastError)

        End If
        WP = Nothing
        ' Outside tray mode, a full collection runs, then finalizers run, then a second collection
        ' runs. This finalizes the WorkPoint released just above before the method returns.
        If TrayApp = False Then
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        End If
        Me.Close()

    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        My.Forms.frmWait.Show()
        ' Refresh paints the wait form before the WorkPoint constructor and the form opening block
        ' the UI thread. Unlike the other buttons, this one leaves the reminder open.
        My.Forms.frmWait.Refresh()
        Dim WP As New BrivaVio.WorkPoint(My.Settings.SQLServer.Trim, My.Settings.DataBase.Trim, My.Settings.TrastedConnection, UserName)
        ' A job reminder (source type J) opens the job form; any other value opens the task form.
        If TypeJob = "J" Then
            ' JobID is a Long. Convert.ToInt32 throws an OverflowException for values outside the
            ' Int32 range.
            If Not WP.OpenJobForm(System.Convert.ToInt32(Me.JobID), EntryKey) Then
                Me.Activate()
                MessageBox.Show(WP.LastError)
            End If
        Else
            If Not WP.OpenTaskForm(System.Convert.ToInt32(Me.JobID), EntryKey) Then
                Me.Activate()
                MessageBox.Show(WP.LastError)
            End If
        End If
        WP = Nothing
        If TrayApp = False Then
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim DP As New BrivaVio.ServicePoint(ServerVersion, ClientVersion)
        Dim DBcon As New SqlClient.SqlConnection
        ApplyConnectionString(DBcon)
        ' Even when the delete fails, the list is still refreshed and the form still closes.
        If Not DP.DeleteNotification(DBcon, CInt(Me.SheduleID)) Then
            MsgBox(DP.LastError, MsgBoxStyle.Critical, "Внимание!")
        End If
        CleanNotifications()
        Me.Close()
    End Sub
    Private Sub btnShedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SheduleButton.Click
        Dim newDate As Date
        ' The offset is measured from the moment of the click, not from the notification's
        ' previous time.
        newDate = Now
        If Me.FirstRadioButton.Checked = True Then
            ' The index follows the item order Дней, Часов, Минут; for example, at 14:50 with 10
            ' and index 2, newDate becomes 15:00.
            Select Case Me.PeriodComboBox.SelectedIndex
                Case 0
                    newDate = DateAdd(DateInterval.Day, Me.AmountNumericUpDown.Value, newDate)
                Case 1
                    newDate = DateAdd(DateInterval.Hour, Me.AmountNumericUpDown.Value, newDate)
                Case 2
                    newDate = DateAdd(DateInterval.Minute, Me.AmountNumericUpDown.Value, newDate)
            End Select
            Dim DP As New BrivaVio.ServicePoint(ServerVersion, ClientVersion)
            Dim DBcon As New SqlClient.SqlConnection
            ApplyConnectionString(DBcon)
            If Not DP.UpdateNotificationDate(DBcon, CInt(Me.SheduleID), newDate) Then
                MsgBox(DP.LastError, MsgBoxStyle.Critical, "Внимание!")
            End If
        Else
            Dim DP As New BrivaVio.ServicePoint(ServerVersion, ClientVersion)
            Dim DBcon As New SqlClient.SqlConnection
            ApplyConnectionString(DBcon)
            ' The picker's value is stored as it is, including its time-of-day part.
            If Not DP.UpdateNotificationDate(DBcon, CInt(Me.SheduleID), Me.DatePicker.Value) Then
                MsgBox(DP.LastError, MsgBoxStyle.Critical, "Внимание!")
            End If
        End If
        CleanNotifications()

        Me.Close()
    End Sub
    Private Sub CleanNotifications()
        ' The method does nothing unless the Shedule setting is on. The global versions are copied
        ' from CurrentEntryParams before the ServicePoint that uses them is built.
        If My.Settings.Shedule Then
            ClientVersion = CurrentEntryParams.ClientVersion
            ServerVersion = CurrentEntryParams.ServerVersion
            Dim SH As New BrivaVio.ServicePoint(ServerVersion, ClientVersion)
            Dim DBcon As New SqlClient.SqlConnection
            ApplyConnectionString(DBcon)
            Dim dt As DataTable = SH.GetShowedNotification(DBcon, ProfileId)

            Dim OpenForm As Boolean = True
            ' An open list form is found by its Name property. The loop counts from 1, so each
            ' index is shifted down by one.
            For i As Integer = 1 To Application.OpenForms.Count
                If Application.OpenForms(i - 1).Name = "frmListShedule" Then
                    OpenForm = False
                    Exit For
                End If
            Next

            If OpenForm = True Then

                ' The new form is kept in ListSheduleForm so that later calls refill this instance
                ' instead of opening another.
                Dim NewList As New frmListShedule

                For i As Integer = 1 To dt.Rows.Count
                    Dim row As Janus.Windows.GridEX.GridEXRow = NewList.GetGridEX.AddItem
                    row.BeginEdit()
                    ' Columns map as SourceId to agendaLancement, WrkSubject to uniqueName,
                    ' SuspendTime to dtExecute, XRecID to lngInterval, and SourceType to
                    ' strAgendaStatus. The same mapping is repeated in the refill branch.
                    row.Cells("agendaLancement").Value = dt.Rows(i - 1).Item("SourceId")
                    row.Cells("uniqueName").Value = dt.Rows(i - 1).Item("WrkSubject")
                    row.Cells("dtExecute").Value = dt.Rows(i - 1).Item("SuspendTime")
                    row.Cells("lngInterval").Value = dt.Rows(i - 1).Item("XRecID")
                    row.Cells("strAgendaStatus").Value = dt.Rows(i - 1).Item("SourceType")
                    row.EndEdit()
                Next
                ListSheduleForm = NewList
                NewList.Show()
            Else
                ' The grid is cleared first so that notifications still shown are not added a
                ' second time.
                ListSheduleForm.GetGridEX.ClearItems()
                For i As Integer = 1 To dt.Rows.Count
                    Dim row As Janus.Windows.GridEX.GridEXRow = ListSheduleForm.GetGridEX.AddItem
                    row.BeginEdit()
                    row.Cells("agendaLancement").Value = dt.Rows(i - 1).Item("SourceId")
                    row.Cells("uniqueName").Value = dt.Rows(i - 1).Item("WrkSubject")
                    row.Cells("dtExecute").Value = dt.Rows(i - 1).Item("SuspendTime")
                    row.Cells("lngInterval").Value = dt.Rows(i - 1).Item("XRecID")
                    row.Cells("strAgendaStatus").Value = dt.Rows(i - 1).Item("SourceType")
                    row.EndEdit()
                Next
            End If
        End If
    End Sub
End Class
End Namespace
