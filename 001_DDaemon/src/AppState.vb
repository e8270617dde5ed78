' Holds the program's shared state as module-level fields, together with the routines that fill it
' and act on it. These routines load profile and connection settings from the database or from COM
' objects, build SQL connection strings, and refresh the job grid on the main form. A refresh
' reads the job rows for ProfileId and copies them into CurrentJobs. It then compares them with
' the PreviousJobs snapshot to decide whether to show a tray balloon, and copies CurrentJobs over
' PreviousJobs for the next call. Grid group expansion is saved into ExpandedGroups before a
' refresh and restored after it, and the selected row is found again by its ShID. The connection
' helpers derive their password from EncryptedPassword, so one of the load routines has to run
' before any refresh. Once started, an inactivity monitor calls back into this module to show a
' modal dialog.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Xml.XPath
Imports System.Text
Imports D_Daemon

Module AppState

#Region "PublicDeclaration"
    Public IsStarted As Boolean
    ''' <summary>
    ''' Snapshot of the job rows from the previous refresh, with the same 7-by-n layout as
    ''' CurrentJobs. When element (0, 0) is Nothing, the next refresh treats itself as the first
    ''' one.
    ''' </summary>
    Public PreviousJobs(,) As Object = New Object(6, 0) {}
    ''' <summary>
    ''' Job rows from the latest refresh. The first index is the column of the Jobs table (0 to 6),
    ''' the second is the row. Column 0 is used as the job key, and a value of 0 in column 6 marks a
    ''' job that is still pending.
    ''' </summary>
    Public CurrentJobs(,) As Object = New Object(6, 0) {}
    ''' <summary>
    ''' Passed to the job, notification and lookup queries as the profile filter. The load routines
    ''' set it from their source object.
    ''' </summary>
    Public ProfileId As Integer
    Public LoginForm As frmLogin
    Public BlockForm As frmBlock
    Public SetUpForm As frmSetUp
    Public AboutForm As frmAbout
    ''' <summary>
    ''' The schedule form that ShowSheduleForm created most recently.
    ''' </summary>
    Public SheduleForm As frmShedule
    ''' <summary>
    ''' The list form created by RefreshJobs when it has many notifications. Once set, later
    ''' refreshes clear and refill it instead of opening single schedule forms.
    ''' </summary>
    Public ListSheduleForm As frmListShedule
    ''' <summary>
    ''' Used directly by RefreshJobs, the grid-layout routines, GetTimeFlush, GetUpdateTime and
    ''' ShowFlushDialog, so it must be assigned before any of them runs.
    ''' </summary>
    Public MainForm As frmMain
    ''' <summary>
    ''' EntryKey and UserName feed BuildConnectionString and the entry-parameter lookups. AppTitle
    ''' appears in the tray text and in the balloon titles.
    ''' </summary>
    Public EntryKey, AppTitle, UserName As String
    ''' <summary>
    ''' Reset to True at the start of each refresh and cleared as soon as one job row has 0 in
    ''' column 6.
    ''' </summary>
    Public AllJobsComplete As Boolean
    Public ConfigValueA As String
    Public ConfigValueB As String
    Public IsBusy As Boolean
    ''' <summary>
    ''' EncryptedPassword is handed to DDLaminaria.Personality each time a connection string is
    ''' built, and the password comes from that object.
    ''' </summary>
    Public EncryptedPassword, SignedInUserName, SignedInEntryKey As String
    ''' <summary>
    ''' Set to True only when a load routine has read every value it needs. It is cleared at the
    ''' start of the COM-based loaders.
    ''' </summary>
    Public IsConfigLoaded As Boolean = False
    Public IsSilent As Boolean
    Public ProductName As String 'Version
    Private ExecutingAssembly As Assembly = Assembly.GetExecutingAssembly
    ''' <summary>
    ''' Prefix for embedded resource names. Underscores in the assembly name become spaces, so an
    ''' assembly named A_B yields "A B".
    ''' </summary>
    Private AssemblyBaseName As String = ExecutingAssembly.GetName.Name.Replace("_", " ")
    Public IsRetrying As Boolean 'if error reconnecting to JQ change the frequency of entryparams
    Public RetryCount As Integer
    ''' <summary>
    ''' Saved expansion state of the grid's group rows, 3 by n. Row 0 holds the group value, row 1
    ''' the Expanded flag, and row 2 the path of parent group values built by BuildGroupPath.
    ''' </summary>
    Public ExpandedGroups(,) As Object = New Object(2, 0) {}
    Public ServerVersion, ClientVersion As String
    ''' <summary>
    ''' Set by LoadEntryParams even when the lookup returns Nothing. RefreshJobs reads its versions
    ''' to build the service point.
    ''' </summary>
    Public CurrentEntryParams As BrivaVio.EntryParams
    ''' <summary>
    ''' Declared WithEvents, so assigning a new monitor here wires its ProcessNotActive event to
    ''' OnProcessNotActive, and setting it to Nothing unwires it.
    ''' </summary>
    Private WithEvents oMonitor As clsCloseInactiveProcs.clsInactiveProcessMonitor
    ''' <summary>
    ''' The handle stays allocated, keeping the delegate reachable, until its Free method is called.
    ''' </summary>
    Public MonitorCallbackHandle As System.Runtime.InteropServices.GCHandle
    Public ProcessNotActiveHandler As System.EventHandler
    ''' <summary>
    ''' Win32 call used by ShowFlushDialog to place the dialog window before it is shown.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInt32) As Boolean
    Public DefaultRetryLimit As Integer = 5
    Public LoadCount, SaveCount, ErrorCount, WarnCount, SkipCount, RetryLimitCount As Integer
    Public LastRunAt, LastCheckAt, LastFlushAt, LastSaveAt, LastNotifyAt, LastUpdateAt As DateTime
    ''' <summary>
    ''' Folder the inactivity monitor checks for open files. StartInactiveMonitor reads its Length,
    ''' so it must be set before that call.
    ''' </summary>
    Public DataFilePath As String
    ''' <summary>
    ''' Program-wide flags, False unless set.
    ''' </summary>
    Public gDebug, TrayApp As Boolean
#End Region

#Region "Create Shedule"
    ''' <summary>
    ''' Opens a schedule form for one notification. When inShID is greater than 0 and a schedule
    ''' form with that ShID is already open, that form is activated instead, so repeated refreshes
    ''' do not stack duplicates. An inShID of 0 or less always opens a new form.
    ''' </summary>
    Public Sub ShowSheduleForm(ByVal inName As String, ByVal inJDate As Date, ByVal inShID As Long, ByVal inJobID As Long, ByVal inTypeJob As String)
        Dim liUsable As Boolean = True
        Dim i As Integer
        ' OpenForms is zero-based, so the loop runs from 1 to Count and indexes with i - 1.
        For i = 1 To Application.OpenForms.Count
            If inShID > 0 And Application.OpenForms(i - 1).Name = "frmShedule" Then
                If CType(Application.OpenForms(i - 1), frmShedule).ShID = inShID Then
                    liUsable = False
                    Application.OpenForms(i - 1).Activate()
                    Exit For
                End If
            End If
        Next
        Dim newForm As frmShedule
        If liUsable Then
            newForm = New frmShedule
            newForm.NameTextBox.Text = inName
            newForm.TimeTextBox.Text = inJDate
            newForm.IdTextBox.Text = inJobID
            newForm.SheduleID = inShID
            newForm.JobID = inJobID
            newForm.TypeJob = inTypeJob
            newForm.ShID = inShID
            ' Only these four job types get their own tooltips and label. Any other type string
            ' leaves the form's default label text.
            If inTypeJob = "Compress" Then
                newForm.HintToolTip.SetToolTip(newForm.NameTextBox, "Click On to Reset the Time you wish to verify the new Available Compress")
                newForm.HintToolTip.SetToolTip(newForm.IdTextBox, "Click on to reset the ID of the new Available Compress")
                newForm.TypeLabel.Text = "New Available Compress"
            ElseIf inTypeJob = "Shrink" Then
                newForm.HintToolTip.SetToolTip(newForm.NameTextBox, "Click On to Reset the Time you wish to verify the new Available Shrink")
                newForm.HintToolTip.SetToolTip(newForm.IdTextBox, "Click on to reset the ID of the new Available Shrink")
                newForm.TypeLabel.Text = "New Available Shrink"
            ElseIf inTypeJob = "WarningCompressTime" Then
                newForm.HintToolTip.SetToolTip(newForm.NameTextBox, "Click On to Reset the Time you wish to verify the new Available Compress")
                newForm.HintToolTip.SetToolTip(newForm.IdTextBox, "Click on to reset the ID of the new Available Compress")
                newForm.TypeLabel.Text = "New Waring Compress Time"
            ElseIf inTypeJob = "AlarmCompressTime" Then
                newForm.HintToolTip.SetToolTip(newForm.NameTextBox, "Click On to Reset the Time you wish to verify the new Available Compress")
                newForm.HintToolTip.SetToolTip(newForm.IdTextBox, "Click on to reset the ID of the new Available Compress")
                newForm.TypeLabel.Text = "New Alarm Compress Time"
            End If
            newForm.HintToolTip.SetToolTip(newForm.TimeTextBox, "This is the Available DataBase Name")
            ' Kept so that other code can reach the form most recently opened.
            SheduleForm = newForm
            newForm.Show()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ExpandedGroups from the current grid before a refresh overwrites it. Top-level
    ''' group rows are recorded here, and their nested groups through SaveExpandedGroupsSub, depth
    ''' first.
    ''' </summary>
    Public Sub SaveExpandedGroups(ByRef inParent As frmMain)
        ExpandedGroups = New Object(2, 0) {}
        Dim gridRow As Janus.Windows.GridEX.GridEXRow
        For Each gridRow In inParent.JobsGrid.GetRows
            If gridRow.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                ' The freshly created array already has one empty column. The first group fills
                ' it, and each later group adds a column with ReDim Preserve, which can only grow
                ' the last dimension.
                If ExpandedGroups(0, 0) Is Nothing Then
                ElseIf Not ExpandedGroups(0, 0) Is Nothing Then
                    ReDim Preserve ExpandedGroups(2, ExpandedGroups.GetLength(1))
                End If
                ExpandedGroups(0, ExpandedGroups.GetLength(1) - 1) = gridRow.GroupValue
                ExpandedGroups(1, ExpandedGroups.GetLength(1) - 1) = gridRow.Expanded
                ExpandedGroups(2, ExpandedGroups.GetLength(1) - 1) = BuildGroupPath(gridRow)
                ' Descends only into groups that have children, so leaf groups end the recursion.
                If gridRow.Children > 0 Then
                    SaveExpandedGroupsSub(gridRow)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds a key from the group values of all ancestors, root first, so groups with the same
    ''' value under different parents stay apart. For row C under B under root A, A gives "", B
    ''' gives ":A", and C gives ":A:B".
    ''' </summary>
    Function BuildGroupPath(ByVal inGroupRow As Janus.Windows.GridEX.GridEXRow) As String
        If inGroupRow.Parent Is Nothing Then
            BuildGroupPath = String.Empty
            Exit Function
        Else
            BuildGroupPath = BuildGroupPath(inGroupRow.Parent) & ":" & inGroupRow.Parent.GroupValue
        End If
    End Function
    ''' <summary>
    ''' Same recording step as SaveExpandedGroups, applied to the child rows of one group. It calls
    ''' itself for each nested group that has children.
    ''' </summary>
    Private Sub SaveExpandedGroupsSub(ByVal inParent As Janus.Windows.GridEX.GridEXRow)
        Dim gridRow As Janus.Windows.GridEX.GridEXRow
        For Each gridRow In inParent.GetChildRows
            If gridRow.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                If ExpandedGroups(0, 0) Is Nothing Then
                ElseIf Not ExpandedGroups(0, 0) Is Nothing Then
                    ReDim Preserve ExpandedGroups(2, ExpandedGroups.GetLength(1))
                End If
                ExpandedGroups(0, ExpandedGroups.GetLength(1) - 1) = gridRow.GroupValue
                ExpandedGroups(1, ExpandedGroups.GetLength(1) - 1) = gridRow.Expanded
                ExpandedGroups(2, ExpandedGroups.GetLength(1) - 1) = BuildGroupPath(gridRow)
                If gridRow.Children > 0 Then
                    SaveExpandedGroupsSub(gridRow)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies the saved Expanded flag to each nested group whose value and path both match a saved
    ''' entry, then recurses into it. Errors are swallowed, so a grid that changed shape during the
    ''' refresh only loses its saved expansion.
    ''' </summary>
    Private Sub RestoreExpandedGroupsSub(ByVal inParent As Janus.Windows.GridEX.GridEXRow)
        Dim i As Integer
        Dim gridRow As Janus.Windows.GridEX.GridEXRow
        Try
            For Each gridRow In inParent.GetChildRows
                If gridRow.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                    For i = 1 To ExpandedGroups.GetLength(1)
                        ' A group with no saved entry keeps the expansion the grid gave it after
                        ' the reload.
                        If ExpandedGroups(0, i - 1) = gridRow.GroupValue And ExpandedGroups(2, i - 1) = BuildGroupPath(gridRow) Then
                            gridRow.Expanded = CBool(ExpandedGroups(1, i - 1))
                        End If
                    Next
                    RestoreExpandedGroupsSub(gridRow)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Entry point for restoring expansion after a refresh. It walks the top-level rows and
    ''' delegates nested groups to RestoreExpandedGroupsSub.
    ''' </summary>
    Public Sub RestoreExpandedGroups(ByRef inParent As frmMain)
        ' Without grouping there are no group rows, so nothing needs restoring.
        If inParent.JobsGrid.RootTable.Groups.Count = 0 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim gridRow As Janus.Windows.GridEX.GridEXRow
        Try
            For Each gridRow In inParent.JobsGrid.GetRows
                If gridRow.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
                    For i = 1 To ExpandedGroups.GetLength(1)
                        If ExpandedGroups(0, i - 1) = gridRow.GroupValue And ExpandedGroups(2, i - 1) = BuildGroupPath(gridRow) Then
                            gridRow.Expanded = CBool(ExpandedGroups(1, i - 1))
                        End If
                    Next
                    RestoreExpandedGroupsSub(gridRow)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Refresh"
    ''' <summary>
    ''' Reloads the job list into the main form and updates the tray icon, the balloon and the
    ''' status line. It then restores grid expansion and selection, saves the layout and window
    ''' settings, and forces a garbage collection. With inRetryOnError True, a failure switches the
    ''' update timer to fast retries instead of showing an error.
    ''' </summary>
    Public Sub RefreshJobs(ByRef inParent As frmMain, ByVal inRetryOnError As Boolean)
        Dim liShowChanged As Boolean = False
        Dim jobQueueProcesses() As Object
        Dim liStep, liRowAct As Integer
        Dim liEstaba As Boolean
        Dim liRowPos As Integer
        ' liStep records how far the refresh got. The error balloon reports it, so a number like
        ' step=9 shows the failure came after the job fill and before the row copy.
        liStep = -1
        'Llena arrays con los Grupos(encontrados por JQ) y los Job(lista jobqueue sin la presencia del daemon)
        liRowPos = 0
        ' Expansion must be captured before FillJobs reloads the table, because the reload
        ' rebuilds the grid's group rows.
        SaveExpandedGroups(inParent)
        AllJobsComplete = True
        MainForm.TrayIcon.Text = ("TalbeNex is Running-  " & AppTitle).PadRight(60).Trim
        Dim i, j As Integer
        Dim llCheckFlush As Boolean
        Dim liPassAdd, liDataBaseAdd, liTimeLeft As Integer
        Try
            ' Connection is a property passed ByRef, so Visual Basic writes the new connection
            ' object back into the adapter's property after the call.
            ApplyConnectionString(inParent.JobsAdapter.Connection)
            liStep = 1
            ' liRowAct and liRowPos stay 0 when no row is selected, which later skips the
            ' reselection.
            If Not inParent.JobsGrid.CurrentRow Is Nothing Then
                liRowAct = inParent.JobsGrid.CurrentRow.Cells("ShID").Value
                liStep = 2
                liRowPos = inParent.JobsGrid.CurrentRow.AbsolutePosition
            End If

            liStep = 3
            ' Notifications are checked when no process of that name is running, or when the list
            ' form is already open so that its contents stay current.
            jobQueueProcesses = Process.GetProcessesByName("JobQueue")
            liStep = 4
            llCheckFlush = False
            If jobQueueProcesses.Length = 0 Then
                llCheckFlush = True
            Else
                llCheckFlush = False

            End If
            For i = 1 To Application.OpenForms.Count
                If Application.OpenForms(i - 1).Name = "frmListShedule" Then
                    llCheckFlush = True
                    Exit For
                End If
            Next
            ' Notifications are loaded only when the Shedule setting is on.
            If llCheckFlush = True And My.Settings.Shedule = True Then
                ClientVersion = CurrentEntryParams.ClientVersion
                ServerVersion = CurrentEntryParams.ServerVersion
                Dim servPoint As BrivaVio.ServicePoint
                servPoint = New BrivaVio.ServicePoint(ServerVersion, ClientVersion)
                Dim sqlOpen As New SqlClient.SqlConnection
                ApplyConnectionString(sqlOpen)
                Dim rstVerify As DataTable
                rstVerify = servPoint.GetShowedNotification(sqlOpen, ProfileId)
                ' With six or fewer rows and no stored list form, each row opens its own form,
                ' deduplicated by XRecID. Seven or more rows, or an existing list form, put all
                ' rows into a single list form.
                If rstVerify.Rows.Count < 7 And ListSheduleForm Is Nothing Then
                    For i = 1 To rstVerify.Rows.Count
                        ShowSheduleForm(rstVerify.Rows(i - 1).Item("WrkSubject"), rstVerify.Rows(i - 1).Item("SuspendTime"), rstVerify.Rows(i - 1).Item("XRecID"), rstVerify.Rows(i - 1).Item("SourceId"), rstVerify.Rows(i - 1).Item("SourceType"))
                    Next
                Else
                    Dim liSNOOpen As Boolean = True
                    Dim k As Integer
                    ' Checks by form name whether a list form is actually open, because
                    ' ListSheduleForm may still refer to a form that has been closed.
                    For k = 1 To Application.OpenForms.Count
                        If Application.OpenForms(k - 1).Name = "frmListShedule" Then
                            liSNOOpen = False
                            Exit For
                        End If
                    Next
                    If liSNOOpen Then
                        Dim FormSNO As New frmListShedule
                        For i = 1 To rstVerify.Rows.Count
                            Dim row As Janus.Windows.GridEX.GridEXRow = FormSNO.GetGridEX.AddItem()
                            row.BeginEdit()
                            row.Cells("lngInterval").Value = rstVerify.Rows(i - 1).Item("XRecID")
                            row.Cells("uniqueName").Value = rstVerify.Rows(i - 1).Item("WrkSubject")
                            row.Cells("dtExecute").Value = rstVerify.Rows(i - 1).Item("SuspendTime")
                            row.Cells("agendaLancement").Value = rstVerify.Rows(i - 1).Item("SourceId")
                            row.Cells("strAgendaStatus").Value = rstVerify.Rows(i - 1).Item("SourceType")
                            row.EndEdit()
                        Next
                        ListSheduleForm = FormSNO
                        FormSNO.Show()
                    Else
                        ' Clears the open list form's rows before refilling it, so the rows from
                        ' the last refresh are not duplicated.
                        ListSheduleForm.GetGridEX.ClearItems()
                        For i = 1 To rstVerify.Rows.Count
                            Dim row As Janus.Windows.GridEX.GridEXRow = ListSheduleForm.GetGridEX.AddItem()
                            row.BeginEdit()
                            row.Cells("lngInterval").Value = rstVerify.Rows(i - 1).Item("XRecID")
                            row.Cells("uniqueName").Value = rstVerify.Rows(i - 1).Item("WrkSubject")
                            row.Cells("dtExecute").Value = rstVerify.Rows(i - 1).Item("SuspendTime")
                            row.Cells("agendaLancement").Value = rstVerify.Rows(i - 1).Item("SourceId")
                            row.Cells("strAgendaStatus").Value = rstVerify.Rows(i - 1).Item("SourceType")
                            row.EndEdit()
                        Next
                    End If

                End If
                liStep = 7
            End If

            ' Resets CurrentJobs to one empty column so that an empty result leaves a single
            ' Nothing entry.
            ReDim CurrentJobs(6, 0)
            liStep = 8
            ' The three values from the first row of the settings table are passed straight into
            ' the job query.
            LoadIntervals(liPassAdd, liDataBaseAdd, liTimeLeft)
            inParent.JobsAdapter.FillJobs(inParent.MainDataSet.Jobs, CStr(ProfileId), liPassAdd, liDataBaseAdd, liTimeLeft)
            liStep = 9
            ' The non-empty path enables the list actions. The empty path disables them and shows
            ' the stop icon.
            If inParent.MainDataSet.Jobs.Rows.Count > 0 Then
                liStep = 10
                inParent.ListButton.Enabled = True
                inParent.NewTasksMenuItem.Enabled = True
                Dim liRows As Integer
                Dim liRowsBN As Integer
                Dim liRowCOntador As Integer
                liRows = inParent.MainDataSet.Jobs.Rows.Count
                liRowsBN = 0
                MainForm.TrayIcon.Text = ("TalbeNex is Checking JobQueue to Monitor" & inParent.MainDataSet.Jobs.Rows.Count.ToString).PadRight(60).Trim
                liStep = 11
                ' Copies the first seven columns of each job row into CurrentJobs, growing it one
                ' column per row. If the rows have 0, 1, 0 in column 6, AllJobsComplete becomes
                ' False and liRowsBN ends at 2, so the tray reads "Waiting for: 2".
                For liRowCOntador = 1 To liRows
                    ReDim Preserve CurrentJobs(6, liRowCOntador - 1)
                    CurrentJobs(0, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(0)
                    CurrentJobs(1, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(1)
                    CurrentJobs(2, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(2)
                    CurrentJobs(3, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(3)
                    CurrentJobs(4, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(4)
                    CurrentJobs(5, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(5)
                    CurrentJobs(6, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(6)
                    If inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(6) = 0 Then

                        AllJobsComplete = False
                        liRowsBN += 1
                    End If
                Next
                liStep = 12
                ' With pending jobs the animation timer runs if the Animation setting is on.
                ' Unless ShowNewOnly is set, any pending job is enough to raise the balloon.
                If AllJobsComplete = False Then
                    MainForm.TrayIcon.Text = MainForm.TrayIcon.Text & ". Waiting for: " & liRowsBN.ToString
                    If My.Settings.Animation Then
                        liStep = 13

                        inParent.AnimationTimer.Start()
                        liStep = 14
                    End If
                    If Not My.Settings.ShowNewOnly Then
                        liShowChanged = True
                    End If

                Else
                    liStep = 15
                    inParent.AnimationTimer.Stop()
                    inParent.TrayIcon.Icon = My.Resources.Stop_4
                    liStep = 16
                End If
                liStep = 17
                ' A non-empty snapshot means there was an earlier refresh. Only in that case can
                ' ShowNewOnly compare against it; otherwise any pending job counts as new.
                If Not PreviousJobs(0, 0) Is Nothing Then
                    liStep = 18
                    If My.Settings.ShowNewOnly Then
                        Dim liRowsT, liRowsBeforeT As Integer
                        liRowsT = CurrentJobs.GetLength(1)
                        liRowsBeforeT = PreviousJobs.GetLength(1)
                        i = 1
                        j = 1
                        ' A balloon is raised only for a pending row whose key was absent from the
                        ' last snapshot. If the previous keys are 10 and 11 and the current rows
                        ' are 10 and 12, both with 0 in column 6, row 12 triggers it. With 1 in
                        ' column 6, row 12 would not.
                        While i <= liRowsT
                            liEstaba = False
                            j = 1
                            While j <= liRowsBeforeT
                                If CurrentJobs(0, i - 1).ToString = PreviousJobs(0, j - 1).ToString Then
                                    liEstaba = True
                                End If
                                j += 1
                            End While
                            If liEstaba = False And CurrentJobs(6, i - 1) = 0 Then
                                liShowChanged = True
                            End If
                            i += 1
                        End While


                    End If

                Else
                    liStep = 19
                    If AllJobsComplete = False Then
                        liShowChanged = True
                    End If
                End If
                liStep = 20
            Else
                liStep = 21
                inParent.TrayIcon.Icon = My.Resources.Stop_4
                inParent.ListButton.Enabled = False
                inParent.NewTasksMenuItem.Enabled = False
                liStep = 22
                inParent.AnimationTimer.Stop()
                liStep = 23
                ' With no jobs the snapshot is emptied, so the next non-empty refresh behaves like
                ' the first one.
                ReDim PreviousJobs(6, 0)
                liStep = 24
            End If
            liStep = 25
            ' Copies CurrentJobs into a fresh PreviousJobs. After an empty fill CurrentJobs has
            ' one Nothing column, so PreviousJobs(0, 0) stays Nothing.
            ReDim PreviousJobs(6, CurrentJobs.GetLength(1) - 1)
            liStep = 26
            For i = 1 To CurrentJobs.GetLength(1)
                PreviousJobs(0, i - 1) = CurrentJobs(0, i - 1)
                PreviousJobs(1, i - 1) = CurrentJobs(1, i - 1)
                PreviousJobs(2, i - 1) = CurrentJobs(2, i - 1)
                PreviousJobs(3, i - 1) = CurrentJobs(3, i - 1)
                PreviousJobs(4, i - 1) = CurrentJobs(4, i - 1)
                PreviousJobs(5, i - 1) = CurrentJobs(5, i - 1)
                PreviousJobs(6, i - 1) = CurrentJobs(6, i - 1)
            Next
            liStep = 27
            ' The balloon is shown once per refresh, however many jobs qualify.
            If liShowChanged Then
                inParent.TrayIcon.ShowBalloonTip(1, "Computer: " & AppTitle, "There are New Jobs waiting or running in the Jobqueue", ToolTipIcon.Info)
            End If
            liStep = 28
            inParent.StatusLabel.Text = "Log Time: " & Convert.ToString(Now)
            liStep = 29
            IsRetrying = False
            RetryCount = 0
            liStep = 30
            ' UpdateTime is in minutes and the timer interval is in milliseconds, so 5 becomes
            ' 300000. This also restores the normal interval after a run of fast retries.
            If inParent.UpdateTimer.Interval <> (My.Settings.UpdateTime * 1000 * 60) Then
                inParent.UpdateTimer.Interval = (My.Settings.UpdateTime * 1000 * 60)
            End If
        Catch ex As Exception
            ' A failed refresh started with inRetryOnError = True switches to a 5-second retry and
            ' counts attempts in RetryCount. Otherwise the error is shown in a balloon and the
            ' normal interval is restored.
            If Not inRetryOnError Then

                ' The message includes liStep, so the last stage reached before the exception can
                ' be read from the balloon.
                inParent.TrayIcon.ShowBalloonTip(1, "Computer: " & AppTitle, "Problem while Refreshing Information (step=" & liStep.ToString.Trim & "): " & ex.Message, ToolTipIcon.Error)
                IsRetrying = False
                RetryCount = 0
                If inParent.UpdateTimer.Interval <> (My.Settings.UpdateTime * 1000 * 60) Then
                    inParent.UpdateTimer.Interval = (My.Settings.UpdateTime * 1000 * 60)
                End If
            Else
                ' Retries come every 5 seconds until a refresh succeeds. RetryCount is only reset
                ' on success or on a failure without retry.
                inParent.UpdateTimer.Interval = 5000
                IsRetrying = True
                RetryCount += 1
            End If
        End Try
        ' Runs whether or not the refresh failed, so the saved expansion is reapplied to whatever
        ' the grid now holds.
        RestoreExpandedGroups(inParent)
        ' The grid is searched again for the previously selected ShID. Errors are ignored because
        ' the job may no longer exist.
        If liRowAct > 0 Then
            Try
                Dim jobcolumn As Janus.Windows.GridEX.GridEXColumn
                jobcolumn = inParent.JobsGrid.RootTable.Columns("ShID")
                inParent.JobsGrid.MoveFirst()
                inParent.JobsGrid.Find(jobcolumn, Janus.Windows.GridEX.ConditionOperator.Equal, liRowAct, -1, 1)
            Catch ex As Exception

            End Try
            Try
                ' If the search landed on a different row, the selection falls back to the saved
                ' absolute position, clamped to the last row. For example, a saved position of 12
                ' in a grid that now has 8 rows selects row 7.
                If (liRowAct <> inParent.JobsGrid.CurrentRow.Cells("ShID").Value) Then
                    If liRowPos > 0 And liRowPos <= inParent.JobsGrid.RowCount Then
                        inParent.JobsGrid.Row = liRowPos - 1
                    ElseIf liRowPos > inParent.JobsGrid.RowCount Then
                        inParent.JobsGrid.Row = inParent.JobsGrid.RowCount - 1
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

        ' Makes sure the per-user application data folder exists before the layout and settings
        ' are written.
        If Not Directory.Exists(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\TalbeNex") Then
            Directory.CreateDirectory(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\TalbeNex")
        End If
        ' Layout save errors are swallowed, so a locked or unwritable file does not interrupt the
        ' refresh.
        Try
            SaveGridLayout()
        Catch ex As Exception

        End Try
        ' Size and position are stored only when the form is not minimized, so a minimized window
        ' does not replace the last normal bounds.
        If (inParent.WindowState <> FormWindowState.Minimized) Then

            My.Settings.WindowWith = inParent.Width
            My.Settings.WindowHeight = inParent.Height
            My.Settings.WindowTop = inParent.Top
            My.Settings.WindowLeft = inParent.Left
        End If

        ' Stores whether the form is visible, so the next start can restore the hidden state.
        If (inParent.Visible) Then
            My.Settings.IsHidden = False
        Else
            My.Settings.IsHidden = True
        End If

        My.Settings.Save()

        ' The second collection reclaims objects whose finalizers ran during
        ' WaitForPendingFinalizers.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Lighter version of RefreshJobs with the same job, balloon and retry logic. Notifications
    ''' come from IdLookupTableAdapter.Fill2 and always open one form per row. It does not save the
    ''' row position, the grid layout or the window settings.
    ''' </summary>
    Public Sub RefreshJobsBackground(ByRef inParent As frmMain, ByVal inRetryOnError As Boolean)
        Dim liShowChanged As Boolean = False
        Dim jobQueueProcesses() As Object
        Dim liStep, liRowAct As Integer
        Dim liEstaba As Boolean
        Dim rstJobLogData As DataSetMain.SheduleDataTable
        Dim objJQLog As IdLookupTableAdapter
        objJQLog = New IdLookupTableAdapter
        rstJobLogData = New DataSetMain.SheduleDataTable
        liStep = -1


        'Llena arrays con los Grupos(encontrados por JQ) y los Job(lista jobqueue sin la presencia del daemon)
        SaveExpandedGroups(inParent)

        AllJobsComplete = True
        MainForm.TrayIcon.Text = ("TalbeNex is Running-  " & AppTitle).PadRight(60).Trim
        Dim i, j As Integer
        Dim liPassAdd, liDataBaseAdd, liTimeLeft As Integer
        Try

            ApplyConnectionString(inParent.JobsAdapter.Connection)
            liStep = 1
            If Not inParent.JobsGrid.CurrentRow Is Nothing Then
                liRowAct = inParent.JobsGrid.CurrentRow.Cells("ShID").Value
                liStep = 2
            End If

            liStep = 3
            jobQueueProcesses = Process.GetProcessesByName("JobQueue")
            liStep = 4
            ' Unlike RefreshJobs, this version checks notifications only when the process is
            ' absent and the Shedule setting is on; an open list form has no effect.
            If jobQueueProcesses.Length = 0 And My.Settings.Shedule = True Then
                ApplyConnectionString(objJQLog.GetConnection)
                liStep = 5
                objJQLog.Fill2(rstJobLogData, ProfileId)
                liStep = 6
                For i = 1 To rstJobLogData.Rows.Count

                    ShowSheduleForm(rstJobLogData.Rows(i - 1).Item("WrkSubject"), rstJobLogData.Rows(i - 1).Item("SuspendTime"), rstJobLogData.Rows(i - 1).Item("XRecID"), rstJobLogData.Rows(i - 1).Item("SourceId"), rstJobLogData.Rows(i - 1).Item("SourceType"))

                Next
                liStep = 7
            End If

            ReDim CurrentJobs(6, 0)
            liStep = 8
            LoadIntervals(liPassAdd, liDataBaseAdd, liTimeLeft)
            inParent.JobsAdapter.FillJobs(inParent.MainDataSet.Jobs, CStr(ProfileId), liPassAdd, liDataBaseAdd, liTimeLeft)
            liStep = 9
            If inParent.MainDataSet.Jobs.Rows.Count > 0 Then
                liStep = 10
                inParent.ListButton.Enabled = True
                inParent.NewTasksMenuItem.Enabled = True
                Dim liRows As Integer
                Dim liRowsBN As Integer
                Dim liRowCOntador As Integer
                liRows = inParent.MainDataSet.Jobs.Rows.Count
                liRowsBN = 0
                MainForm.TrayIcon.Text = ("TalbeNex is Checking JobQueue to Monitor" & inParent.MainDataSet.Jobs.Rows.Count.ToString).PadRight(60).Trim
                liStep = 11
                For liRowCOntador = 1 To liRows
                    ReDim Preserve CurrentJobs(6, liRowCOntador - 1)
                    CurrentJobs(0, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(0)
                    CurrentJobs(1, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(1)
                    CurrentJobs(2, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(2)
                    CurrentJobs(3, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(3)
                    CurrentJobs(4, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(4)
                    CurrentJobs(5, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(5)
                    CurrentJobs(6, liRowCOntador - 1) = inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(6)
                    If inParent.MainDataSet.Jobs.Rows(liRowCOntador - 1).Item(6) = 0 Then

                        AllJobsComplete = False
                        liRowsBN += 1
                    End If
                Next
                liStep = 12
                If AllJobsComplete = False Then
                    MainForm.TrayIcon.Text = MainForm.TrayIcon.Text & ". Waiting for: " & liRowsBN.ToString
                    If My.Settings.Animation Then
                        liStep = 13

                        inParent.AnimationTimer.Start()
                        liStep = 14
                    End If
                    If Not My.Settings.ShowNewOnly Then
                        liShowChanged = True
                    End If

                Else
                    liStep = 15
                    inParent.AnimationTimer.Stop()
                    inParent.TrayIcon.Icon = My.Resources.Stop_4
                    liStep = 16
                End If
                liStep = 17
                If Not PreviousJobs(0, 0) Is Nothing Then
                    liStep = 18
                    If My.Settings.ShowNewOnly Then
                        Dim liRowsT, liRowsBeforeT As Integer
                        liRowsT = CurrentJobs.GetLength(1)
                        liRowsBeforeT = PreviousJobs.GetLength(1)
                        i = 1
                        j = 1
                        While i <= liRowsT
                            liEstaba = False
                            j = 1
                            While j <= liRowsBeforeT
                                If CurrentJobs(0, i - 1).ToString = PreviousJobs(0, j - 1).ToString Then
                                    liEstaba = True
                                End If
                                j += 1
                            End While
                            If liEstaba = False And CurrentJobs(6, i - 1) = 0 Then
                                liShowChanged = True
                            End If
                            i += 1
                        End While


                    End If

                Else
                    liStep = 19
                    If AllJobsComplete = False Then
                        liShowChanged = True
                    End If
                End If
                liStep = 20
            Else
                liStep = 21
                inParent.TrayIcon.Icon = My.Resources.Stop_4
                inParent.ListButton.Enabled = False
                inParent.NewTasksMenuItem.Enabled = False
                liStep = 22
                inParent.AnimationTimer.Stop()
                liStep = 23
                ReDim PreviousJobs(6, 0)
                liStep = 24
            End If
            liStep = 25
            ReDim PreviousJobs(6, CurrentJobs.GetLength(1) - 1)
            liStep = 26
            For i = 1 To CurrentJobs.GetLength(1)
                PreviousJobs(0, i - 1) = CurrentJobs(0, i - 1)
                PreviousJobs(1, i - 1) = CurrentJobs(1, i - 1)
                PreviousJobs(2, i - 1) = CurrentJobs(2, i - 1)
                PreviousJobs(3, i - 1) = CurrentJobs(3, i - 1)
                PreviousJobs(4, i - 1) = CurrentJobs(4, i - 1)
                PreviousJobs(5, i - 1) = CurrentJobs(5, i - 1)
                PreviousJobs(6, i - 1) = CurrentJobs(6, i - 1)
            Next
            liStep = 27
            If liShowChanged Then
                inParent.TrayIcon.ShowBalloonTip(1, "Computer: " & AppTitle, "There are New Jobs waiting or running in the Jobqueue", ToolTipIcon.Info)
            End If
            liStep = 28
            inParent.StatusLabel.Text = "Log Time: " & Convert.ToString(Now)
            liStep = 29
            IsRetrying = False
            RetryCount = 0
            liStep = 30
            If inParent.UpdateTimer.Interval <> (My.Settings.UpdateTime * 1000 * 60) Then
                inParent.UpdateTimer.Interval = (My.Settings.UpdateTime * 1000 * 60)
            End If
        Catch ex As Exception
            If Not inRetryOnError Then
                inParent.TrayIcon.ShowBalloonTip(1, "Computer: " & AppTitle, "Problem while Refreshing Information (step=" & liStep.ToString.Trim & "): " & ex.Message, ToolTipIcon.Error)
                IsRetrying = False
                RetryCount = 0
                If inParent.UpdateTimer.Interval <> (My.Settings.UpdateTime * 1000 * 60) Then
                    inParent.UpdateTimer.Interval = (My.Settings.UpdateTime * 1000 * 60)
                End If
            Else
                inParent.UpdateTimer.Interval = 5000
                IsRetrying = True
                RetryCount += 1
            End If
        End Try
        ' Only the ShID search is retried here; there is no fallback to a saved row position.
        RestoreExpandedGroups(inParent)

        If liRowAct > 0 Then
            Try
                Dim jobcolumn As Janus.Windows.GridEX.GridEXColumn
                jobcolumn = inParent.JobsGrid.RootTable.Columns("ShID")
                inParent.JobsGrid.MoveFirst()
                inParent.JobsGrid.Find(jobcolumn, Janus.Windows.GridEX.ConditionOperator.Equal, liRowAct, -1, 1)
            Catch ex As Exception

            End Try

        End If


        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()

    End Sub
#End Region


    ''' <summary>
    ''' Reads the first row of the settings table into the three ByRef outputs used by FillJobs.
    ''' When the table is empty it shows a message and leaves the outputs as they were; both refresh
    ''' routines pass locals that start at 0.
    ''' </summary>
    Public Sub LoadIntervals(ByRef inPassAdd As Integer, ByRef inDataBaseAdd As Integer, ByRef inTimeLeft As Integer)
        Dim rstTables As DataSetMain.MBVidAnDataTable
        rstTables = New DataSetMain.MBVidAnDataTable
        Dim objList As New ListTableAdapter2
        ApplyConnectionString(objList.GetConnection)
        objList.FillAll(rstTables)
        ' Convert.ToInt32 throws on DBNull or non-numeric text. The exception reaches the caller's
        ' Try, so a refresh reports it with step 8.
        If rstTables.Rows.Count > 0 Then
            inPassAdd = Convert.ToInt32(rstTables.Rows(0).Item("Pwrd"))
            inDataBaseAdd = Convert.ToInt32(rstTables.Rows(0).Item("DataBase"))
            inTimeLeft = Convert.ToInt32(rstTables.Rows(0).Item("TimeLeft"))
        Else
            MsgBox("You need to initialize the Master Data Base", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Resource names combine AssemblyBaseName, the XMLSamples folder and the file name, for
    ''' example "A B.XMLSamples.x.xml". GetManifestResourceStream returns Nothing when no resource
    ''' has that name.
    ''' </summary>
    Public Function GetManifestStream(ByVal LoadFile As String) As System.IO.Stream
        Return ExecutingAssembly.GetManifestResourceStream(AssemblyBaseName & ".XMLSamples." & LoadFile)
    End Function
    ''' <summary>
    ''' Closes the caller's connection if it is open and replaces it, through ByRef, with a new
    ''' unopened connection. The new connection uses the configured server and database and the
    ''' password derived from EncryptedPassword. It is never opened here; the adapters open it as
    ''' needed.
    ''' </summary>
    Public Sub ApplyConnectionString(ByRef inSQLConnection As SqlClient.SqlConnection)
        Dim SQLServer, DataBase As String
        SQLServer = My.Settings.SQLServer.Trim
        DataBase = My.Settings.DataBase.Trim
        Dim DataTemp As String = "Data Source=" & SQLServer
        Dim Pass As String
        Dim determinePass As DDLaminaria.Personality
        determinePass = New DDLaminaria.Personality(EncryptedPassword)
        Pass = determinePass.GetTalbeNexPassword

        If inSQLConnection.State = ConnectionState.Open Then
            inSQLConnection.Close()
        End If
        Dim DataBaseConnect As New SqlClient.SqlConnection
        DataBaseConnect.ConnectionString = ("workstation id=" & SQLServer & ";packet size=4096;user id=sa;Initial Catalog=" & DataBase & ";" & DataTemp & ";Password=" & Pass)

        ' The caller's variable or property now refers to the new object, and the old connection
        ' is left closed.
        inSQLConnection = DataBaseConnect
    End Sub
    ''' <summary>
    ''' Builds the same connection string as ApplyConnectionString and tries to open it. It returns
    ''' True only if the open succeeded, closing the connection first, and False on any exception or
    ''' other state.
    ''' </summary>
    Public Function TestConnection() As Object
        Dim SQLServer, DataBase As String
        Dim DataBaseConnect As New SqlClient.SqlConnection
        SQLServer = My.Settings.SQLServer.Trim
        DataBase = My.Settings.DataBase.Trim
        Dim DataTemp As String = "Data Source=" & SQLServer
        Dim Pass As String
        Dim determinePass As DDLaminaria.Personality
        determinePass = New DDLaminaria.Personality(EncryptedPassword)
        Pass = determinePass.GetTalbeNexPassword

        With DataBaseConnect
            .ConnectionString = ("workstation id=" & SQLServer & ";packet size=4096;user id=sa;Initial Catalog=" & DataBase & ";" & DataTemp & ";Password=" & Pass)
        End With
        Try
            DataBaseConnect.Open()

        Catch ex As Exception
            Return False

        End Try

        If DataBaseConnect.State = ConnectionState.Open Then
            DataBaseConnect.Close()
            Return True
        End If
        Return False


    End Function
    ''' <summary>
    ''' Builds the string handed to the COM loaders. With TrastedConnection set it uses SSPI;
    ''' otherwise it appends UserName and EntryKey as credentials.
    ''' </summary>
    Public Function BuildConnectionString() As String
        Dim lsConnec As String = "workstation id=" & My.Settings.SQLServer.Trim & ";packet size=4096;user id=sa;Initial Catalog=" & My.Settings.DataBase.Trim
        If My.Settings.TrastedConnection Then
            lsConnec = lsConnec & ";Integrated Security=SSPI"
        Else
            lsConnec = lsConnec & ";User ID=" & UserName & ";Password=" & EntryKey & ";"
        End If

        BuildConnectionString = lsConnec
    End Function

    ''' <summary>
    ''' Fills the profile globals from BrivaVio.EntryPoint for the current EntryKey. inError is set
    ''' True, and the lookup's LastError is shown, when no parameters come back.
    ''' </summary>
    Public Sub LoadEntryParams(ByRef inError As Boolean)
        Dim DirConn As New BrivaVio.EntryPoint(My.Settings.SQLServer.Trim, My.Settings.DataBase.Trim, My.Settings.TrastedConnection, UserName)
        inError = False
        Dim entryParams As Object
        entryParams = DirConn.GetEntryParams(EntryKey)
        ' CurrentEntryParams is assigned before the Nothing check, so after a failed lookup it
        ' becomes Nothing.
        CurrentEntryParams = CType(entryParams, BrivaVio.EntryParams)
        If entryParams Is Nothing Then
            MessageBox.Show(DirConn.LastError)
            inError = True
        Else
            ProductName = entryParams.ClientVersion
            ' EncryptedPassword and ProfileId both come from UserID.
            EncryptedPassword = entryParams.UserID
            DataFilePath = entryParams.StoredEDocumentPath
            AppTitle = entryParams.UserFullName
            ' UserID goes through its string form into the Integer ProfileId.
            ProfileId = entryParams.UserID.ToString
            IsConfigLoaded = True
        End If

        DirConn = Nothing
    End Sub

    ''' <summary>
    ''' Loads the same globals as LoadComSettings through the COM objects. It reports failure only
    ''' through inError and shows no message. Each step exits on its first exception, so
    ''' IsConfigLoaded stays False unless every step succeeded.
    ''' </summary>
    Public Sub LoadFromComObject(ByRef inError As Boolean)
        Dim objOLEOBJ As Object
        Dim dataSource As String
        Dim objOLE, CmdOLE, objPaths As Object
        Dim lblnDB As Boolean
        Dim liInitResult As Integer
        Dim objStatus As Object
        Dim lsError As String
        Dim objCmd As Object
        liInitResult = 0
        lsError = "You need to initialize the Master Data Base"
        lblnDB = False
        IsConfigLoaded = False

        dataSource = BuildConnectionString()
        Dim objView As Object

        Try
            objOLE = CreateObject("DDEVE.VE", String.Empty)
        Catch ee As Exception
            inError = True
            Exit Sub
        End Try

        Try
            With objOLE
                liInitResult = .Init(dataSource)
            End With
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try
        ' Results 0, 1 and 2 are accepted. Any negative result stops the load with inError set.
        Select Case liInitResult
            Case 0

            Case 1

            Case 2

            Case -3
                lsError = "No se pudo encontrar el Servidor para conectarse programa."
            Case -4
                lsError = "Problemas con la configuracion del Servidor"
            Case -5
                lsError = "Contraseña de Acceso a Codigo de Encriptacion incorrecto"
            Case Else
                lsError = lsError & ": Error" & liInitResult
        End Select
        ' Releases the COM object and forces collection before leaving, so the failed server
        ' instance is freed promptly.
        If liInitResult < 0 Then
            objOLE = Nothing

            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            inError = True
            Exit Sub
        End If


        Try
            objStatus = CreateObject("GMsgBO.Status", String.Empty)
        Catch ee As Exception
            inError = True
            Exit Sub
        End Try
        Try
            objOLEOBJ = objStatus.CreateOLEObject(dataSource)
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try
        Try
            objView = objOLEOBJ.ViewStatus.JobAllow
            ProductName = LTrim(objView.ClientVersion)
            objCmd = objOLEOBJ.SQLServer
            objPaths = objOLEOBJ.SQLPort
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try

        Try
            CmdOLE = objCmd.FullDir(objOLEOBJ.ViewStatus.ID)
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try

        Try
            DataFilePath = Convert.ToString(objPaths.FolderPath)
        Catch ex As Exception
            lblnDB = True
        End Try
        ' If the folder property cannot be read, the path falls back to the temp folder plus
        ' server and database. With server SRV and database DB it becomes the temp path followed
        ' by SRV\DB, since GetTempPath ends with a backslash.
        If lblnDB Then
            lblnDB = False
            Try
                DataFilePath = IO.Path.GetTempPath & My.Settings.SQLServer & "\" & My.Settings.DataBase
            Catch ex As Exception
                inError = True
                Exit Sub
            End Try
        End If

        Try
            ProfileId = Convert.ToInt32(CmdOLE.CurrentDate)
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try
        Try
            AppTitle = Convert.ToString(CmdOLE.CurrentBRID)
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try
        Try
            EncryptedPassword = objView.uid
        Catch ex As Exception
            inError = True
            Exit Sub
        End Try
        ' Clearing the references and collecting twice lets the COM objects be released before
        ' returning.
        objCmd = Nothing
        objPaths = Nothing
        IsConfigLoaded = True

        objOLE = Nothing
        objOLEOBJ = Nothing
        objStatus = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()


    End Sub
    ''' <summary>
    ''' Repeats the entry-parameter lookup for the current EntryKey, reading uid, FolderPath,
    ''' ComputerName and BRID. On failure it only shows LastError. It does not touch
    ''' CurrentEntryParams and has no error flag.
    ''' </summary>
    Public Sub ReloadEntryParams()
        Dim DirConn As New BrivaVio.EntryPoint(My.Settings.SQLServer.Trim, My.Settings.DataBase.Trim, My.Settings.TrastedConnection, UserName)

        Dim entryParams As Object
        entryParams = DirConn.GetEntryParams(EntryKey)
        If entryParams Is Nothing Then
            MessageBox.Show(DirConn.LastError)
        Else
            ProductName = entryParams.ClientVersion
            EncryptedPassword = entryParams.uid
            DataFilePath = entryParams.FolderPath
            AppTitle = entryParams.ComputerName
            ProfileId = entryParams.BRID.ToString
            IsConfigLoaded = True
        End If

        DirConn = Nothing

        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()


    End Sub
    ''' <summary>
    ''' Same sequence as LoadFromComObject, but each failure shows a message box naming the failed
    ''' step and returns without an error flag. The caller has to check IsConfigLoaded.
    ''' </summary>
    Public Sub LoadComSettings()
        Dim objOLEOBJ As Object
        Dim dataSource As String
        Dim objOLE, CmdOLE, objPaths As Object
        Dim lblnDB As Boolean
        Dim liInitResult As Integer
        Dim objStatus As Object
        Dim lsError As String
        Dim objCmd As Object
        liInitResult = 0
        lsError = "You need to initialize the Master Data Base"
        lblnDB = False
        IsConfigLoaded = False

        dataSource = BuildConnectionString()
        Dim objView As Object

        Try
            objOLE = CreateObject("DDEVE.VE", String.Empty)
        Catch ee As Exception
            MsgBox("Unable to create the OLE server: " & ee.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        Try
            With objOLE
                liInitResult = .Init(dataSource)
            End With
        Catch ex As Exception
            MsgBox("Unable to initialize the OLE server: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Select Case liInitResult
            Case 0

            Case 1

            Case 2

            Case -3
                lsError = "No se pudo encontrar el Servidor para conectarse programa."
            Case -4
                lsError = "Problemas con la configuracion del Servidor"
            Case -5
                lsError = "Contraseña de Acceso a Codigo de Encriptacion incorrecto"
            Case Else
                lsError = lsError & ": Error" & liInitResult
        End Select
        ' Here the text chosen by the Select Case is shown. Codes -3 to -5 have their own
        ' messages; other negative codes show the default text followed by the code.
        If liInitResult < 0 Then
            objOLE = Nothing
            MsgBox(lsError, MsgBoxStyle.Critical)

            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            Exit Sub
        End If


        Try
            objStatus = CreateObject("GMsgBO.Status", String.Empty)
        Catch ee As Exception
            MsgBox("Unable to create the status object: " & ee.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Try
            objOLEOBJ = objStatus.CreateOLEObject(dataSource)
        Catch ex As Exception
            MsgBox("Unable to open the OLE object: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Try
            objView = objOLEOBJ.ViewStatus.JobAllow
            ProductName = LTrim(objView.ClientVersion)
            objCmd = objOLEOBJ.SQLServer
            objPaths = objOLEOBJ.SQLPort
        Catch ex As Exception
            MsgBox("Unable to read the server status: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        Try
            CmdOLE = objCmd.FullDir(objOLEOBJ.ViewStatus.ID)
        Catch ex As Exception
            MsgBox("Unable to read the command object: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        Try
            DataFilePath = Convert.ToString(objPaths.FolderPath)
        Catch ex As Exception
            lblnDB = True
        End Try
        If lblnDB Then
            lblnDB = False
            Try
                DataFilePath = IO.Path.GetTempPath & My.Settings.SQLServer & "\" & My.Settings.DataBase
            Catch ex As Exception
                MsgBox("Unable to build the data folder path: " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
        End If

        Try
            ProfileId = Convert.ToInt32(CmdOLE.CurrentDate)
        Catch ex As Exception
            MsgBox("Unable to read the profile: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Try
            AppTitle = Convert.ToString(CmdOLE.CurrentBRID)
        Catch ex As Exception
            MsgBox("Unable to read the computer name: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Try
            EncryptedPassword = objView.uid
        Catch ex As Exception
            MsgBox("Unable to read the user id: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        objCmd = Nothing
        objPaths = Nothing
        IsConfigLoaded = True

        objOLE = Nothing
        objOLEOBJ = Nothing
        objStatus = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Replaces the caller's connection like ApplyConnectionString, but without a Data Source or
    ''' password in the string.
    ''' </summary>
    Public Sub ApplyLocalConnectionString(ByRef poConecction As SqlClient.SqlConnection)
        Dim SQLServer, DataBase As String
        SQLServer = My.Settings.SQLServer.Trim
        DataBase = My.Settings.DataBase.Trim
        Dim DataTemp As String = "Data Provider=SQLOLEDB.1;"

        If poConecction.State = ConnectionState.Open Then
            poConecction.Close()
        End If

        Dim DataBaseConnect As New SqlClient.SqlConnection
        DataBaseConnect.ConnectionString = ("workstation id=" & SQLServer & ";packet size=4096;user id=sa;Initial Catalog=" & DataBase & "")

        poConecction = DataBaseConnect
    End Sub
    ''' <summary>
    ''' The attribute keeps the JIT from inlining or optimizing this method. The method starts an
    ''' executable from a subfolder of the application folder, falls back to the application folder
    ''' itself, and otherwise shows a message.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Public Sub OpenHelpFile()
        If File.Exists(My.Application.Info.DirectoryPath & "\FlujoCajaIndirecto\FlujoCaja.exe") Then
            Process.Start(My.Application.Info.DirectoryPath & "\FlujoCajaIndirecto\FlujoCaja.exe")
        ElseIf File.Exists(My.Application.Info.DirectoryPath & "\FlujoCaja.exe") Then
            Process.Start(My.Application.Info.DirectoryPath & "\FlujoCaja.exe")
        Else
            MsgBox("No se ha podido encontrar el archivo ejecutable", MsgBoxStyle.Information, "No se puede ejecutar el módulo")
        End If
    End Sub


    ''' <summary>
    ''' FileMode.Create overwrites any previous layout file. Exceptions are not caught here, so
    ''' callers wrap the call.
    ''' </summary>
    Public Sub SaveGridLayout()
        Dim myFolderApp As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)

        Dim filePath As String = IO.Path.Combine(myFolderApp, "TalbeNex.xml")
        Dim dStream As FileStream = New FileStream(filePath, System.IO.FileMode.Create)
        MainForm.JobsGrid.SaveLayoutFile(dStream)
        dStream.Close()


    End Sub
    ''' <summary>
    ''' Loads the saved grid layout if the file exists and syncs GroupButton with the restored
    ''' group-by box. Any read or format error is ignored and the designer layout is kept.
    ''' </summary>
    Public Sub LoadGridLayout()
        Dim myFolderApp As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)

        Try
            Dim filePath As String = IO.Path.Combine(myFolderApp, "TalbeNex.xml")

            If File.Exists(filePath) Then
                Dim dStream As FileStream = New FileStream(filePath, System.IO.FileMode.Open)
                MainForm.JobsGrid.LoadLayoutFile(dStream)
                dStream.Close()
                MainForm.GroupButton.Checked = MainForm.JobsGrid.GroupByBoxVisible
            End If

        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Copies a file from the application folder into a DD folder under the user's application
    ''' data. The copy is made when it is missing there or when the MD5 checksums differ, and
    ''' UpdateMaster then applies its settings. Once the copy matches, later starts skip
    ''' UpdateMaster until the application-folder file changes.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Public Sub SyncConfigFile()
        Dim sMasterSQLFile As String = "procinvcatdoc.sql"
        Dim aMasterSQLFile As String = My.Application.Info.DirectoryPath & "\"
        Dim MD5strMaster As String
        Dim pathddo As String = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).Trim & "\DD\"

        If (Not File.Exists(aMasterSQLFile & sMasterSQLFile)) Then

            Exit Sub
        End If
        Dim MD5strDest As String

        ' Copy and settings errors are swallowed on both paths. A failure leaves the settings
        ' unchanged but can still leave a matching copy, which stops later retries.
        If Not File.Exists(pathddo & sMasterSQLFile) Then
            Try
                If Not Directory.Exists(pathddo) Then
                    Directory.CreateDirectory(pathddo)
                End If
                File.Copy(aMasterSQLFile & sMasterSQLFile, pathddo & sMasterSQLFile, True)
                UpdateMaster(aMasterSQLFile & sMasterSQLFile)
            Catch ex As Exception

            End Try

        Else
            ' If either checksum fails it comes back as an empty string; two empty results compare
            ' equal and no copy is made.
            MD5strMaster = ComputeFileChecksum(aMasterSQLFile & sMasterSQLFile)
            MD5strDest = ComputeFileChecksum(pathddo & sMasterSQLFile)
            If MD5strMaster <> MD5strDest Then
                Try
                    If Not Directory.Exists(pathddo) Then
                        Directory.CreateDirectory(pathddo)
                    End If
                    File.Copy(aMasterSQLFile & sMasterSQLFile, pathddo & sMasterSQLFile, True)
                    UpdateMaster(aMasterSQLFile & sMasterSQLFile)
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads optional settings from the XML file and saves them to My.Settings. Each value has its
    ''' own Try: a missing node makes SelectSingleNode return Nothing, its Value throws, and that
    ''' setting keeps its current value. Empty values are skipped.
    ''' </summary>
    Private Sub UpdateMaster(ByVal xmlFile As String)
        Dim lsSQLServer, lsDatabase, lsHide, lsHideOnClose, lsTrasted As String
        Dim aDoc As XPathDocument
        Dim readerSettings As New Xml.XmlReaderSettings
        ' DTDs are ignored and no resolver is set, so the reader fetches no external entities
        ' while parsing.
        readerSettings.DtdProcessing = Xml.DtdProcessing.Ignore
        readerSettings.XmlResolver = Nothing
        Using settingsReader As Xml.XmlReader = Xml.XmlReader.Create(xmlFile, readerSettings)
            aDoc = New XPathDocument(settingsReader)
        End Using

        lsSQLServer = String.Empty
        lsDatabase = String.Empty
        lsTrasted = String.Empty
        lsHide = String.Empty
        lsHideOnClose = String.Empty
        Dim lsSUshowOnlyNewjobs, lsUpdateTime As String
        Dim lsShedule As String = String.Empty
        lsUpdateTime = String.Empty
        lsSUshowOnlyNewjobs = String.Empty
        Try
            ' Server and database are copied as given when they are not empty.
            lsSQLServer = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/SQLServer").Value
            If Len(lsSQLServer) > 0 Then
                My.Settings.SQLServer = lsSQLServer
            End If
        Catch ex As Exception

        End Try
        Try
            lsDatabase = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/DataBase").Value
            If Len(lsDatabase) > 0 Then
                My.Settings.DataBase = lsDatabase
            End If
        Catch ex As Exception

        End Try
        Try
            lsTrasted = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/TrastedConnection").Value
            If Len(lsTrasted) > 0 Then
                If lsTrasted = "CHECKED" Then
                    My.Settings.TrastedConnection = True
                Else
                    My.Settings.TrastedConnection = False
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            lsHide = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/HideInTray").Value
            If Len(lsHide) > 0 Then
                If lsHide = "CHECKED" Then
                    My.Settings.HideInTray = True
                Else
                    My.Settings.HideInTray = False
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            lsHideOnClose = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/HideWhenClosing").Value
            If Len(lsHideOnClose) > 0 Then
                If lsHideOnClose = "CHECKED" Then
                    My.Settings.HideWhenClosing = True
                Else
                    My.Settings.HideWhenClosing = False
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            lsShedule = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/ShedulerOn").Value
            If Len(lsShedule) > 0 Then
                ' ShedulerOn is inverted compared with the other flags: only "UNCHECKED" turns it
                ' off, and any other non-empty text turns it on. TrastedConnection, HideInTray and
                ' HideWhenClosing need exactly "CHECKED" to be True.
                If lsShedule = "UNCHECKED" Then
                    My.Settings.Shedule = False
                Else
                    My.Settings.Shedule = True
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            lsUpdateTime = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/UpdateTime").Value
            If Len(lsUpdateTime) > 0 Then
                ' Accepts 1 to 60 minutes and otherwise stores 5, so 0 or 90 both become 5.
                ' Non-numeric text makes CInt throw, and the setting is left alone.
                If CInt(lsUpdateTime) > 0 And CInt(lsUpdateTime) <= 60 Then
                    My.Settings.UpdateTime = CInt(lsUpdateTime)
                Else
                    My.Settings.UpdateTime = 5
                End If

            End If
        Catch ex As Exception

        End Try
        Try
            lsSUshowOnlyNewjobs = aDoc.CreateNavigator.SelectSingleNode("/TalbeNex/ItemArray/ShowOnlyNewJobs").Value
            If Len(lsSUshowOnlyNewjobs) > 0 Then
                ' Compared case-insensitively, and it can only switch ShowNewOnly on, never off.
                If UCase(lsSUshowOnlyNewjobs) = "CHECKED" Then
                    My.Settings.ShowNewOnly = True
                End If

            End If
        Catch ex As Exception

        End Try
        My.Settings.Save()


    End Sub
    ''' <summary>
    ''' Returns the MD5 of the file as 32 lowercase hex digits, or an empty string when the file is
    ''' missing or cannot be read. A read failure also shows a message box.
    ''' </summary>
    Private Function ComputeFileChecksum(ByVal FileName As String) As String
        'The below code shows how to get the MD5 checksum of a disk file.

        Dim MD5strReturn As String

        'Check whether the file exists.
        If Not (File.Exists(FileName)) Then

            Return String.Empty
        End If

        'First we get the hash value of the file the user is trying to open.

        Try

            Dim bytehashValueMaster As Byte()
            Dim FilestreamMaster As FileStream = File.Open(FileName, FileMode.Open, FileAccess.Read)
            Dim MD5provMaster As New Security.Cryptography.MD5CryptoServiceProvider
            bytehashValueMaster = MD5provMaster.ComputeHash(FilestreamMaster)
            Dim Md5sbMaster As New StringBuilder()
            Dim intMaster As Integer
            For intMaster = 0 To bytehashValueMaster.Length - 1
                ' "x2" writes each byte as two lowercase hex digits, so a byte of 10 becomes "0a".
                Md5sbMaster.Append(bytehashValueMaster(intMaster).ToString("x2"))
            Next
            FilestreamMaster.Close()
            MD5strReturn = Md5sbMaster.ToString
        Catch CheckEx As Exception

            MsgBox("Error computing checksum for Master :" & CheckEx.Message, MsgBoxStyle.Critical)
            Return String.Empty
        End Try
        Return MD5strReturn
    End Function

#Region "TiempoFlush"
    ''' <summary>
    ''' Returns the flush time, starting from the stored TimeFlush. ChangeTimeFlush is True when the
    ''' stored default is in use (no connection, group opt-out, no row or an out-of-range value) and
    ''' False when the database value was applied or a query error occurred.
    ''' </summary>
    Public Function GetTimeFlush() As Integer
        ' Reload discards unsaved in-memory settings, so the values read afterwards are the last
        ' saved ones.
        My.Settings.Reload()


        Dim pubCn As SqlClient.SqlConnection
        Dim ReturnData As Integer = My.Settings.TimeFlush
        pubCn = New SqlClient.SqlConnection
        Dim determinePass As DDLaminaria.Personality
        Dim lsSQL, lsDatabase, lsPass As String
        Dim lsSQLServer As String = My.Settings.SQLServer.Trim
        lsDatabase = My.Settings.DataBase.Trim
        Dim lsDataTemp As String = "Data Source=" & lsSQLServer
        determinePass = New DDLaminaria.Personality(EncryptedPassword)
        lsPass = determinePass.GetTalbeNexPassword

        pubCn.ConnectionString = "workstation id=" & lsSQLServer & ";packet size=4096;user id=sa;Initial Catalog=" & lsDatabase & ";" & lsDataTemp & ";Password=" & lsPass
        Try
            pubCn.Open()

        Catch ex As Exception
            ' On a failed open the stored value is returned. The rest of the method is skipped
            ' because the connection state is not Open.
            My.Settings.ChangeTimeFlush = True
            ReturnData = My.Settings.TimeFlush
        End Try

        Dim cmd As SqlClient.SqlCommand
        Dim rst As SqlClient.SqlDataReader
        'Pregunto por grupos de TALBENEX
        lsSQL = "SELECT MasFu1 FROM BUSU01 WHERE  FncID='DDTimeEmail'"
        If pubCn.State = ConnectionState.Open Then
            Try
                ' Membership in the named group forces the stored default, and the database is not
                ' queried.
                If MainForm.InDDGroups("UseDDDefaultTimeToFlush", 1) Then
                    'Usar deafult
                    My.Settings.ChangeTimeFlush = True

                Else
                    cmd = New SqlClient.SqlCommand(lsSQL, pubCn)
                    rst = cmd.ExecuteReader
                    My.Settings.ChangeTimeFlush = False
                    If rst.HasRows Then
                        rst.Read()
                        ' Accepts 0 to 1440 inclusive. The accepted value is both returned and
                        ' stored as the new TimeFlush.
                        If (CInt(rst(0)) <= 1440 And CInt(rst(0)) >= 0) Then
                            ReturnData = CInt(rst(0))
                            My.Settings.TimeFlush = CInt(rst(0))
                        Else
                            My.Settings.ChangeTimeFlush = True
                        End If
                    Else
                        My.Settings.ChangeTimeFlush = True
                    End If
                    rst.Close()
                End If



                pubCn.Close()
                My.Settings.Save()
            Catch ex As Exception
                ' A query error leaves ChangeTimeFlush False and skips the Save above, so the
                ' returned value stays the stored one.
                My.Settings.ChangeTimeFlush = False
                pubCn.Close()
            End Try

        End If

        Return ReturnData

    End Function
    ''' <summary>
    ''' Works like GetTimeFlush, but for UpdateTime, with UpdateMaster's range of 1 to 60 minutes
    ''' for the value read from the database.
    ''' </summary>
    Public Function GetUpdateTime() As Integer
        ' Reload ensures the comparison starts from the last saved UpdateTime rather than unsaved
        ' changes.
        My.Settings.Reload()


        Dim pubCn As SqlClient.SqlConnection
        Dim ReturnData As Integer = My.Settings.UpdateTime
        pubCn = New SqlClient.SqlConnection
        Dim determinePass As DDLaminaria.Personality
        Dim lsSQL, lsDatabase, lsPass As String
        Dim lsSQLServer As String = My.Settings.SQLServer.Trim
        lsDatabase = My.Settings.DataBase.Trim
        Dim lsDataTemp As String = "Data Source=" & lsSQLServer
        determinePass = New DDLaminaria.Personality(EncryptedPassword)
        lsPass = determinePass.GetTalbeNexPassword


        pubCn.ConnectionString = "workstation id=" & lsSQLServer & ";packet size=4096;user id=sa;Initial Catalog=" & lsDatabase & ";" & lsDataTemp & ";Password=" & lsPass
        Try
            pubCn.Open()

        Catch ex As Exception
            ' On a failed open the stored value is returned. Unlike GetTimeFlush, the Save at the
            ' end still runs.
            My.Settings.ChangeUpdateTime = True
            ReturnData = My.Settings.UpdateTime
        End Try

        Dim cmd As SqlClient.SqlCommand
        Dim rst As SqlClient.SqlDataReader
        'Pregunto por grupos de TALBENEX
        lsSQL = "SELECT StrField FROM BUSU01 WHERE   FncID='DDFreqToUpdate'"
        If pubCn.State = ConnectionState.Open Then
            Try
                ' Membership in the named group keeps the stored UpdateTime and skips the query.
                If MainForm.InDDGroups("UseDDDefaultUpdateTime", 1) Then
                    'Usar deafult
                    My.Settings.ChangeUpdateTime = True

                Else
                    cmd = New SqlClient.SqlCommand(lsSQL, pubCn)
                    rst = cmd.ExecuteReader
                    If rst.HasRows Then
                        rst.Read()
                        ' As in UpdateMaster, only 1 to 60 minutes are taken; anything else keeps
                        ' the stored value and sets ChangeUpdateTime.
                        If CInt(rst(0)) > 0 And CInt(rst(0)) <= 60 Then
                            ReturnData = CInt(rst(0))
                            My.Settings.UpdateTime = CInt(rst(0))
                            If MainForm.InDDGroups("UseDDDefaultUpdateTime", 1) Then
                                'Usar deafult
                                My.Settings.ChangeUpdateTime = True

                            Else
                                My.Settings.ChangeUpdateTime = False
                            End If
                        Else
                            My.Settings.ChangeUpdateTime = True
                        End If

                    Else
                        My.Settings.ChangeUpdateTime = True
                    End If
                    rst.Close()
                End If


                pubCn.Close()
            Catch ex As Exception
                ' A query error leaves ChangeUpdateTime False and returns the stored UpdateTime.
                My.Settings.ChangeUpdateTime = False
                pubCn.Close()
            End Try


        End If
        ' Runs on every path, so each change to UpdateTime and ChangeUpdateTime above is
        ' persisted.
        My.Settings.Save()
        Return ReturnData

    End Function
#End Region
#Region "Monitor ProcessKiller"
    ''' <summary>
    ''' Creates and starts a new inactivity monitor. Assigning oMonitor wires its ProcessNotActive
    ''' event to OnProcessNotActive. piMaxInactivity is in minutes, so 30 becomes 1800000 ms, and
    ''' the monitor checks every 2000 ms.
    ''' </summary>
    Public Sub StartInactiveMonitor(ByVal piMaxInactivity As Integer)

        oMonitor = New clsCloseInactiveProcs.clsInactiveProcessMonitor

        Dim loHandler As Object = New System.EventHandler(AddressOf OnProcessNotActive)

        ' The delegate is pinned in memory through a GCHandle and kept in MonitorCallbackHandle.
        ' It stays alive until that handle is freed.
        MonitorCallbackHandle = System.Runtime.InteropServices.GCHandle.Alloc(loHandler)

        oMonitor.CheckingIntervalValue = 2000
        oMonitor.MaxInactiveIntervalValue = piMaxInactivity * 1000 * 60
        ' Open files are checked only when DataFilePath is not empty. DataFilePath must not be
        ' Nothing here, or its Length throws.
        If DataFilePath.Length > 0 Then
            oMonitor.IsCheckOpenedFiles = True
            oMonitor.OpenedFilesDir = DataFilePath
        Else
            oMonitor.IsCheckOpenedFiles = False

        End If
        ' The monitor watches the named process, and these names are given to it as processes to
        ' close.
        oMonitor.MonitoringProcsName = "JOBQUEUE"
        oMonitor.ProcessNames4Closing.Add("vpx")
        oMonitor.ProcessNames4Closing.Add("access")
        oMonitor.ProcessNames4Closing.Add("JOBQUEUE")
        oMonitor.ProcessNames4Closing.Add("winword")
        oMonitor.start() 'monitoring is started
    End Sub


    ''' <summary>
    ''' Stops the monitor and releases it, which unwires the event handler. Errors are ignored,
    ''' including the NullReferenceException raised when no monitor was started.
    ''' </summary>
    Public Sub StopInactiveMonitor()
        Try
            oMonitor.stop()
            oMonitor = Nothing
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The monitor StartInactiveMonitor started; Nothing before it or after StopInactiveMonitor.
    ''' </summary>
    Public Function GetInactiveMonitor() As clsCloseInactiveProcs.clsInactiveProcessMonitor
        Return oMonitor
    End Function
    ''' <summary>
    ''' Runs whenever the monitor raises ProcessNotActive, and shows the flush dialog.
    ''' </summary>
    Public Sub OnProcessNotActive(ByVal sender As Object, ByVal e As System.EventArgs) Handles oMonitor.ProcessNotActive

        ShowFlushDialog()

    End Sub
#End Region

    ''' <summary>
    ''' The attribute keeps the JIT from inlining or optimizing this method. The method shows the
    ''' flush dialog modally, anchored to the bottom-right of the primary screen's working area,
    ''' with the main form as owner.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)> _
    Public Sub ShowFlushDialog()

        Dim Frm As New frmFlush3

        ' x is the working-area width minus the form width, so with 1920 and 300 the form starts
        ' at 1620. hWndInsertAfter 0 puts it at the top of the z-order, and flag &H10
        ' (SWP_NOACTIVATE) moves it without activating it.
        SetWindowPos(Frm.Handle.ToInt32, 0, Screen.PrimaryScreen.WorkingArea.Width - Frm.Width, Screen.PrimaryScreen.WorkingArea.Height, Frm.Width, Frm.Height, &H10)

        ' The tray context menu is disabled while the dialog is open and enabled again afterwards,
        ' so no menu action can run alongside it.
        MainForm.ContextMenu.Enabled = False
        Frm.ShowDialog(MainForm)
        MainForm.ContextMenu.Enabled = True
        ' A form shown with ShowDialog is hidden but not disposed when it closes, so it is
        ' disposed here.
        Frm.Dispose()

    End Sub

End Module
