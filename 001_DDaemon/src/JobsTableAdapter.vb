'''<summary>
'''Represents the connection and commands used to retrieve the job list.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class JobsTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' Loads one user's jobs into a JobsDataTable. The adapter, connection and command are built
    ''' on first use; RefreshJobs replaces the connection through Connection before each fill.
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    ''' <summary>
    ''' Built on the first read of Connection by InitConnection, or replaced through the Connection
    ''' setter.
    ''' </summary>
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' Holds a single command at index 0, which FillJobs uses. It is built on the first read of
    ''' CommandCollection.
    ''' </summary>
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' True by default, so each FillJobs empties the table before loading. The table then holds
        ' only the rows the latest query returned.
        Me.ClearBeforeFill = true
    End Sub
    
    ''' <summary>
    ''' Creates the adapter and its table mapping on first use. No select command is attached until
    ''' FillJobs sets one.
    ''' </summary>
    Private ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    Friend Property Connection() As Global.System.Data.SqlClient.SqlConnection
        Get
            If (Me._connection Is Nothing) Then
                Me.InitConnection
            End If
            Return Me._connection
        End Get
        Set
            ' The field is set before CommandCollection is read. If the commands do not exist yet,
            ' InitCommandCollection then reads Connection and binds command 0 to this new value,
            ' so no default connection is built.
            Me._connection = value
            Dim i As Integer = 0
            ' Every existing command is moved to the new connection, so the next fill runs against
            ' it.
            Do While (i < Me.CommandCollection.Length)
                If (Not (Me.CommandCollection(i)) Is Nothing) Then
                    Me.CommandCollection(i).Connection = value
                End If
                i = (i + 1)
            Loop
        End Set
    End Property
    
    Protected ReadOnly Property CommandCollection() As Global.System.Data.SqlClient.SqlCommand()
        Get
            If (Me._commandCollection Is Nothing) Then
                Me.InitCommandCollection
            End If
            Return Me._commandCollection
        End Get
    End Property
    
    ''' <summary>
    ''' FillJobs reads this on each call. When it is False, earlier rows are kept, and the XRecID
    ''' key makes the fill refresh them rather than duplicate them.
    ''' </summary>
    Public Property ClearBeforeFill() As Boolean
        Get
            Return Me._clearBeforeFill
        End Get
        Set
            Me._clearBeforeFill = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        ' Result columns carry the Jobs table's own names, so no column mapping is needed.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        ' "Table" is the name the adapter gives the first result set, so the query's rows land in
        ' the Jobs table.
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = "Jobs"
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitConnection()
        ' The program's own connection string, the same one RefreshJobs applies.
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        ApplyConnectionString(Me._connection)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' The array's upper bound is 0, so it holds exactly one command.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        ' Reading Connection here builds the default connection if none has been set yet.
        Me._commandCollection(0).Connection = Me.Connection
        ' The jobs whose executor is the user. Each interval is a number of days, and 0 leaves its
        ' filter off: @PassAdd keeps jobs started within that many days, @DataBaseAdd keeps a
        ' finished job that many days past its final date, @TimeLeft keeps jobs due within that
        ' many days (and those with no final date).
        Me._commandCollection(0).CommandText = "SELECT Jobs.XRecID, ISNULL(Jobs.JobType, '') AS JubType, ISNULL(Jobs.Importance, '') AS ImportanceType, " & _
            "Jobs.StartDate, Jobs.FinalDate, Jobs.Subject, ISNULL(Jobs.Readed, 0) AS Readed, ISNULL(Jobs.Final, 0) AS Final, " & _
            "ISNULL(Jobs.IsDied, 0) AS IsDied, ISNULL(Jobs.MainStatus, 0) AS MainStatus, Authors.FullName AS AuthorName, " & _
            "Executors.FullName AS ExecutorName, Tasks.Subject AS TMName, Tasks.XRecID AS TMId, CASE WHEN Jobs.State = 'D' THEN N'согласовано' WHEN ISNULL(Jobs.Readed, 0) <> 0 THEN N'прочитано' ELSE N'отправлена' END AS StateName, " & _
            "ISNULL(Jobs.Readed, 0) AS ReadCount, Jobs.XRecID AS ShID " & _
            "FROM SBTaskJob AS Jobs " & _
            "INNER JOIN SBTask AS Tasks ON Tasks.XRecID = Jobs.TaskID " & _
            "INNER JOIN MBUser AS Executors ON Executors.UserID = Jobs.Executor " & _
            "LEFT JOIN MBUser AS Authors ON Authors.UserID = Tasks.Author " & _
            "WHERE Jobs.Executor = @ProfileID " & _
            "AND (@PassAdd = 0 OR DATEADD(dd, @PassAdd, Jobs.StartDate) >= GETDATE()) " & _
            "AND (@DataBaseAdd = 0 OR ISNULL(Jobs.Final, 0) = 0 OR DATEADD(dd, @DataBaseAdd, Jobs.FinalDate) >= GETDATE()) " & _
            "AND (@TimeLeft = 0 OR Jobs.FinalDate IS NULL OR Jobs.FinalDate <= DATEADD(dd, @TimeLeft, GETDATE())) " & _
            "ORDER BY Jobs.StartDate DESC"
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        ' The four parameters are added in the order FillJobs assigns them by position: 0 is
        ' @ProfileID, 1 @PassAdd, 2 @DataBaseAdd and 3 @TimeLeft. Reordering them here would feed
        ' each value into the wrong filter.
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@ProfileID", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, String.Empty, Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@PassAdd", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, String.Empty, Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@DataBaseAdd", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, String.Empty, Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
        ' Example: with @PassAdd 7, a job started ten days ago is dropped, because its start plus
        ' seven days lies three days in the past. With @TimeLeft 3, a job due in five days is left
        ' out, while one due in two days stays.
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TimeLeft", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, 0, 0, String.Empty, Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Function FillJobs(ByVal dataTable As Global.D_Daemon.DataSetMain.JobsDataTable, ByVal profileId As String, ByVal passAdd As Integer, ByVal dataBaseAdd As Integer, ByVal timeLeft As Integer) As Integer
        ' The select command is attached on every call, so the adapter needs no other command.
        Me.Adapter.SelectCommand = Me.CommandCollection(0)
        ' The user id comes as text (ProfileId's string form); a non-numeric value throws here,
        ' before the table is cleared.
        Me.Adapter.SelectCommand.Parameters(0).Value = CType(profileId,Integer)
        ' These casts change nothing, since the values are already Integer. A negative interval is
        ' passed on as it is, and DATEADD then moves that cut-off in the opposite direction.
        Me.Adapter.SelectCommand.Parameters(1).Value = CType(passAdd,Integer)
        Me.Adapter.SelectCommand.Parameters(2).Value = CType(dataBaseAdd,Integer)
        Me.Adapter.SelectCommand.Parameters(3).Value = CType(timeLeft,Integer)
        If (Me.ClearBeforeFill = true) Then
            dataTable.Clear
        End If
        ' Fill opens a closed connection itself and closes it again afterwards. It returns the
        ' number of rows added or refreshed, so rows matched by the XRecID key count too.
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
End Class
