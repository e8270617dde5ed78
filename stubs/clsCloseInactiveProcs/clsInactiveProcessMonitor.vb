' Stands in for clsInactiveProcessMonitor of the outside library clsCloseInactiveProcs: it watches
' the named processes (and files under a folder) and reports when all of them stayed idle too long,
' and it closes a list of processes on request.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Linq

Namespace clsCloseInactiveProcs

    Public Class clsInactiveProcessMonitor

        ''' <summary>
        ''' Raised on the thread that called start (a WinForms timer ticks there) once at least one
        ''' watched process runs and none was active for MaxInactiveIntervalValue ms. The check
        ''' pauses while handlers run and counts idle time again from their end.
        ''' </summary>
        Public Event ProcessNotActive As EventHandler

        ''' <summary>Milliseconds between two checks.</summary>
        Public Property CheckingIntervalValue As Integer = 1000
        ''' <summary>Milliseconds without activity before ProcessNotActive.</summary>
        Public Property MaxInactiveIntervalValue As Integer = 60000
        ''' <summary>When True, a file under OpenedFilesDir written since the last check is activity.</summary>
        Public Property IsCheckOpenedFiles As Boolean
        Public Property OpenedFilesDir As String = String.Empty
        ''' <summary>Watched process names, without case, separated by ";" or ",".</summary>
        Public Property MonitoringProcsName As String = String.Empty
        ''' <summary>Process names, without case, that CloseMonitoringProcess closes.</summary>
        Public ReadOnly Property ProcessNames4Closing As New List(Of String)

        Private WithEvents CheckTimer As System.Windows.Forms.Timer
        Private LastCpu As New Dictionary(Of Integer, TimeSpan)
        Private LastFileWrite As DateTime
        Private LastActive As DateTime

        Public Sub start()
            [stop]()
            LastCpu = SampleCpu()
            LastFileWrite = NewestFileWrite()
            LastActive = DateTime.Now
            CheckTimer = New System.Windows.Forms.Timer
            CheckTimer.Interval = Math.Max(1, CheckingIntervalValue)
            CheckTimer.Start()
        End Sub

        Public Sub [stop]()
            If CheckTimer IsNot Nothing Then
                CheckTimer.Dispose()
                CheckTimer = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Ends the monitoring, then closes each process named in ProcessNames4Closing: its main
        ''' window first, and Kill when it has none or is still running 5 s later.
        ''' </summary>
        Public Sub CloseMonitoringProcess()
            [stop]()
            For Each Proc As Process In FindProcesses(ProcessNames4Closing)
                Try
                    If Not (Proc.CloseMainWindow() AndAlso Proc.WaitForExit(5000)) Then Proc.Kill()
                Catch ex As Exception
                End Try
            Next
        End Sub

        Private Sub CheckTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles CheckTimer.Tick
            Dim Cpu As Dictionary(Of Integer, TimeSpan) = SampleCpu()
            Dim FileWrite As DateTime = NewestFileWrite()
            ' A process that is new since the last check, or whose CPU time grew, was active.
            For Each Entry As KeyValuePair(Of Integer, TimeSpan) In Cpu
                Dim Before As TimeSpan
                If Not LastCpu.TryGetValue(Entry.Key, Before) OrElse Before <> Entry.Value Then LastActive = DateTime.Now
            Next
            If FileWrite > LastFileWrite Then LastActive = DateTime.Now
            LastCpu = Cpu
            LastFileWrite = FileWrite

            If Cpu.Count > 0 AndAlso (DateTime.Now - LastActive).TotalMilliseconds >= MaxInactiveIntervalValue Then
                CheckTimer.Stop()
                RaiseEvent ProcessNotActive(Me, EventArgs.Empty)
                LastActive = DateTime.Now
                ' A handler that called stop or CloseMonitoringProcess has ended the monitoring.
                If CheckTimer IsNot Nothing Then CheckTimer.Start()
            End If
        End Sub

        Private Function SampleCpu() As Dictionary(Of Integer, TimeSpan)
            Dim Result As New Dictionary(Of Integer, TimeSpan)
            For Each Proc As Process In FindProcesses(MonitoringProcsName.Split(";"c, ","c))
                Try
                    Result(Proc.Id) = Proc.TotalProcessorTime
                Catch ex As Exception
                End Try
            Next
            Return Result
        End Function

        Private Function NewestFileWrite() As DateTime
            Dim Newest As DateTime = DateTime.MinValue
            If IsCheckOpenedFiles AndAlso Directory.Exists(OpenedFilesDir) Then
                For Each FileName As String In Directory.GetFiles(OpenedFilesDir)
                    If File.GetLastWriteTime(FileName) > Newest Then Newest = File.GetLastWriteTime(FileName)
                Next
            End If
            Return Newest
        End Function

        Private Shared Function FindProcesses(ByVal Names As IEnumerable(Of String)) As List(Of Process)
            Dim Wanted As String() = Names.Select(Function(N) N.Trim()).Where(Function(N) N.Length > 0).ToArray()
            Dim Result As New List(Of Process)
            For Each Proc As Process In Process.GetProcesses()
                Try
                    Dim Name As String = Proc.ProcessName
                    If Wanted.Any(Function(N) String.Equals(N, Name, StringComparison.OrdinalIgnoreCase)) Then Result.Add(Proc)
                Catch ex As Exception
                End Try
            Next
            Return Result
        End Function

    End Class

End Namespace
