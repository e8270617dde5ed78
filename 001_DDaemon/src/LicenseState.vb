Imports System.IO

''' <summary>
''' The licence's turn-off state. A turn-off is in force while the temp file ddtmp.sxd exists; the
''' program never creates the first one nor deletes one while the turn-off holds. Once found, the
''' turn-off stays in force until the process ends: frmMain then cancels every close and disables
''' Exit.
''' </summary>
Public NotInheritable Class LicenseState
    Private Shared _turnOffCurrent As Boolean

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Written as frmMain_Load writes it, so both name the same file.
    ''' </summary>
    Private Shared ReadOnly Property TurnOffFile() As String
        Get
            Return Path.GetTempPath & "\ddtmp.sxd"
        End Get
    End Property

    Public Shared ReadOnly Property TurnOffCurrent() As Boolean
        Get
            Return _turnOffCurrent
        End Get
    End Property

    ''' <summary>
    ''' Reads the temp file. A later check without the file does not lift a turn-off already found.
    ''' </summary>
    Public Shared Sub CheckTurnOff()
        If File.Exists(TurnOffFile) Then _turnOffCurrent = True
    End Sub

    ''' <summary>
    ''' Keeps the temp file while the turn-off holds, writing it again if it has gone, so the next
    ''' start finds the turn-off too.
    ''' </summary>
    Public Shared Sub ApplyTurnOff()
        If _turnOffCurrent AndAlso Not File.Exists(TurnOffFile) Then
            File.Create(TurnOffFile).Close()
        End If
    End Sub

    ''' <summary>
    ''' The command line that starts this program again with args appended, its path in quotes;
    ''' "" when the program's file cannot be found.
    ''' </summary>
    Public Shared Function RunApplication(ByVal args As String) As String
        Dim exePath As String = Application.ExecutablePath
        If String.IsNullOrEmpty(exePath) OrElse Not File.Exists(exePath) Then Return ""
        Return """" & exePath & """" & args
    End Function

    ''' <summary>
    ''' Shows the wait form, which closes itself after a short while.
    ''' </summary>
    Public Shared Sub ShowLoading()
        My.Forms.frmWait.Show()
        My.Forms.frmWait.Refresh()
    End Sub
End Class
