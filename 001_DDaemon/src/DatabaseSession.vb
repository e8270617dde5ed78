''' <summary>
''' The program's own database session, as frmMain's start handles it under a turn-off.
''' </summary>
Public NotInheritable Class DatabaseSession
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Ends this process's database sessions: every pooled SqlClient connection is closed, so the
    ''' next sign-in opens a new one.
    ''' </summary>
    Public Shared Sub KillCurrentProcess()
        SqlClient.SqlConnection.ClearAllPools()
    End Sub

    ''' <summary>
    ''' Takes the server and database of the session just signed in to as the program's own and
    ''' saves them at once, since under a turn-off the program is not closed to save them on exit.
    ''' </summary>
    Public Shared Sub ChooseServer()
        If AppState.CurrentEntryParams.ServerName <> "" Then My.Settings.SQLServer = AppState.CurrentEntryParams.ServerName
        If AppState.CurrentEntryParams.DataBaseName <> "" Then My.Settings.DataBase = AppState.CurrentEntryParams.DataBaseName
        My.Settings.Save()
    End Sub
End Class
