'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class FilteredTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' The adapter is built lazily by the Adapter property, so read it through that property rather
    ''' than this field; that way the table mapping from InitAdapter is always in place before any
    ''' Fill runs.
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    ''' <summary>
    ''' Holds the connection used by every command in _commandCollection. It stays Nothing until
    ''' GetConnection builds the default one or SetConnection supplies another.
    ''' </summary>
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' Holds the prepared select commands, built on first use by InitCommandCollection. It has a
    ''' single entry, and FillByKey and GetByKey both run entry 0.
    ''' </summary>
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    ''' <summary>
    ''' When True, FillByKey empties the caller's table before loading, so repeated fills replace
    ''' rows instead of adding to them. When False, fetched rows are merged into whatever the table
    ''' already holds.
    ''' </summary>
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' Clearing is on by default, so a new instance replaces table contents on each fill unless
        ' SetClearBeforeFill(False) is called.
        Me.SetClearBeforeFill(true)
    End Sub
    
    Private ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            ' The first access creates the adapter and its mapping, and later accesses reuse it. A
            ' SelectCommand assigned by one call therefore stays set until the next fill method
            ' assigns it again.
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    Friend Function GetConnection() As Global.System.Data.SqlClient.SqlConnection
        ' The default connection is built only on the first request. A connection already passed
        ' to SetConnection is returned as is.
        If (Me._connection Is Nothing) Then
            Me.InitConnection
        End If
        Return Me._connection
    End Function
    
    Friend Sub SetConnection(ByVal value As Global.System.Data.SqlClient.SqlConnection)
        ' The field is stored before any command is touched. If GetCommands has to build the
        ' commands in the loop below, InitCommandCollection then picks up this connection through
        ' GetConnection instead of creating a default one.
        Me._connection = value
        ' InitAdapter assigns none of the insert, delete or update commands. Each of them is
        ' rebound only if it has been set somewhere else, and the null checks let the call succeed
        ' when they are absent.
        If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
            Me.Adapter.InsertCommand.Connection = value
        End If
        If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
            Me.Adapter.DeleteCommand.Connection = value
        End If
        If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
            Me.Adapter.UpdateCommand.Connection = value
        End If
        Dim i As Integer = 0
        ' This loop is what moves the select command to the new connection. With one entry, only
        ' index 0 is rebound, and the null check skips any empty slot.
        Do While (i < Me.GetCommands.Length)
            If (Not (Me.GetCommands(i)) Is Nothing) Then
                Me.GetCommands(i).Connection = value
            End If
            i = (i + 1)
        Loop
    End Sub
    
    Protected Function GetCommands() As Global.System.Data.SqlClient.SqlCommand()
        ' Building the commands also calls GetConnection, so the first call here is what creates
        ' the default connection for a fresh instance.
        If (Me._commandCollection Is Nothing) Then
            Me.InitCommandCollection
        End If
        Return Me._commandCollection
    End Function
    
    Public Function IsClearBeforeFill() As Boolean
        ' FillByKey reads this flag. GetByKey does not, because it always fills a brand-new table.
        Return Me._clearBeforeFill
    End Function
    
    Public Sub SetClearBeforeFill(ByVal value As Boolean)
        Me._clearBeforeFill = value
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitAdapter()
        ' The mapping tells Fill which typed table and columns the result set goes into. Each
        ' column below maps to an identical name, so a result column must share its name with the
        ' typed column to be loaded through this mapping.
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        ' All three adapters in this file use this same source-table value. Only the dataset table
        ' and the column lists differ between them.
        tableMapping.SourceTable = StringTable.jj(-295712309)
        tableMapping.DataSetTable = StringTable.jj(-295707658)
        ' Two columns are mapped for this table. A result column that is not listed here is
        ' handled by the adapter's missing-mapping rules, not by this mapping.
        tableMapping.ColumnMappings.Add(StringTable.jj(-295707686), StringTable.jj(-295707686))
        tableMapping.ColumnMappings.Add(StringTable.jj(-295707643), StringTable.jj(-295707643))
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitConnection()
        ' Each adapter instance builds its own SqlConnection. The three classes assign the same
        ' connection string, but they share an instance only when one is passed to SetConnection.
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        ' The connection is not opened here. SqlDataAdapter.Fill opens a closed connection for the
        ' duration of the fill and closes it again afterwards.
        Me._connection.ConnectionString = StringTable.jj(-295713842)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' Upper bound 0 gives an array of exactly one command.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        ' If no connection exists yet, this creates the default one through InitConnection.
        Me._commandCollection(0).Connection = Me.GetConnection
        Me._commandCollection(0).CommandText = StringTable.jj(-295699995)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        ' This is the only parameter: a VarChar input of size 1024 that is not nullable and reads
        ' the Current row version. It is created empty here, and FillByKey and GetByKey set its
        ' value on every call.
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter(StringTable.jj(-295699760), Global.System.Data.SqlDbType.VarChar, 1024, Global.System.Data.ParameterDirection.Input, 0, 0, String.Empty, Global.System.Data.DataRowVersion.Current, false, Nothing, String.Empty, String.Empty, String.Empty))
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Function FillByKey(ByVal dataTable As Global.D_Daemon.DataSetMain.MBUserDataTable, ByVal key As String) As Integer
        ' The keyed query is attached to the shared adapter before the key is bound, so Fill runs
        ' this command no matter what an earlier call assigned.
        Me.Adapter.SelectCommand = Me.GetCommands(0)
        ' A null key is rejected before any database work, so the caller's table is left uncleared
        ' on that path. An empty string is not rejected and is sent as the key.
        If (key Is Nothing) Then
            Throw New Global.System.ArgumentNullException(StringTable.jj(-295699742))
        Else
            ' The value is stored on the reused command, so it persists until the next call
            ' overwrites it.
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(key,String)
        End If
        If (Me.IsClearBeforeFill = true) Then
            ' Clearing happens only after the key has been accepted. Example: a table holding 5
            ' rows from a previous key is emptied here, then receives only the rows for the new
            ' key.
            dataTable.Clear
        End If
        ' Fill returns the count of rows added or refreshed. A query returning 3 rows into a
        ' cleared table yields 3. With clearing off, rows whose primary key already exists in the
        ' table are refreshed rather than duplicated.
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Function GetByKey(ByVal key As String) As Global.D_Daemon.DataSetMain.MBUserDataTable
        ' This runs the same command as FillByKey, but it loads a table it creates itself, so the
        ' clear-before-fill flag plays no part.
        Me.Adapter.SelectCommand = Me.GetCommands(0)
        If (key Is Nothing) Then
            ' The null check matches FillByKey, and no table is created before it passes.
            Throw New Global.System.ArgumentNullException(StringTable.jj(-295699742))
        Else
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(key,String)
        End If
        Dim dataTable As Global.D_Daemon.DataSetMain.MBUserDataTable = New Global.D_Daemon.DataSetMain.MBUserDataTable()
        ' The row count returned by Fill is discarded; the caller gets the table itself and can
        ' read its Rows.Count instead.
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
End Class

'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class ListTableAdapter2
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' This adapter is created lazily by the Adapter property, so read it through that property so
    ''' the three-column mapping from InitAdapter is present before any fill.
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' This array holds a single parameterless select command. FillAll and GetAll both use entry 0.
    ''' </summary>
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    ''' <summary>
    ''' When True, FillAll empties the target table before loading. GetAll ignores this flag.
    ''' </summary>
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' Clearing defaults to on, so each FillAll call replaces the table contents.
        Me.SetClearBeforeFill(true)
    End Sub
    
    Private ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    Friend Function GetConnection() As Global.System.Data.SqlClient.SqlConnection
        If (Me._connection Is Nothing) Then
            Me.InitConnection
        End If
        Return Me._connection
    End Function
    
    Friend Sub SetConnection(ByVal value As Global.System.Data.SqlClient.SqlConnection)
        ' The connection is stored first, so commands built during the loop below take it from
        ' GetConnection instead of creating a default connection.
        Me._connection = value
        If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
            Me.Adapter.InsertCommand.Connection = value
        End If
        If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
            Me.Adapter.DeleteCommand.Connection = value
        End If
        If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
            Me.Adapter.UpdateCommand.Connection = value
        End If
        Dim i As Integer = 0
        ' Only the single select command exists, so this loop rebinds just index 0.
        Do While (i < Me.GetCommands.Length)
            If (Not (Me.GetCommands(i)) Is Nothing) Then
                Me.GetCommands(i).Connection = value
            End If
            i = (i + 1)
        Loop
    End Sub
    
    Protected Function GetCommands() As Global.System.Data.SqlClient.SqlCommand()
        ' The first call builds the command and, through GetConnection, the default connection.
        If (Me._commandCollection Is Nothing) Then
            Me.InitCommandCollection
        End If
        Return Me._commandCollection
    End Function
    
    Public Function IsClearBeforeFill() As Boolean
        Return Me._clearBeforeFill
    End Function
    
    Public Sub SetClearBeforeFill(ByVal value As Boolean)
        Me._clearBeforeFill = value
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        ' This mapping directs the result into the typed table named below, with three columns
        ' each mapped to an identical name.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringTable.jj(-295712309)
        tableMapping.DataSetTable = StringTable.jj(-295707523)
        tableMapping.ColumnMappings.Add(StringTable.jj(-295707533), StringTable.jj(-295707533))
        tableMapping.ColumnMappings.Add(StringTable.jj(-295707518), StringTable.jj(-295707518))
        tableMapping.ColumnMappings.Add(StringTable.jj(-295707475), StringTable.jj(-295707475))
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        ' This is the same connection string the other adapters in this file assign, but held on
        ' this instance's own connection object.
        Me._connection.ConnectionString = StringTable.jj(-295713842)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitCommandCollection()
        ' The array holds one command, at index 0.
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.GetConnection
        ' This command has no parameters, so nothing has to be bound before a fill.
        Me._commandCollection(0).CommandText = StringTable.jj(-295699672)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Function FillAll(ByVal dataTable As Global.D_Daemon.DataSetMain.MBVidAnDataTable) As Integer
        ' No input is validated here. An empty result still succeeds and returns 0, leaving the
        ' table empty when clearing is on.
        Me.Adapter.SelectCommand = Me.GetCommands(0)
        If (Me.IsClearBeforeFill = true) Then
            dataTable.Clear
        End If
        ' The return value counts rows added or refreshed. For example, 4 returned rows into a
        ' cleared table gives 4.
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Function GetAll() As Global.D_Daemon.DataSetMain.MBVidAnDataTable
        ' A new typed table is filled on each call, so two calls give two independent tables. The
        ' count from Fill is not returned.
        Me.Adapter.SelectCommand = Me.GetCommands(0)
        Dim dataTable As Global.D_Daemon.DataSetMain.MBVidAnDataTable = New Global.D_Daemon.DataSetMain.MBVidAnDataTable()
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
End Class

'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.ComponentModel.DataObjectAttribute(true),  _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
    ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
Public NotInheritable Class SimpleTableAdapter
    Inherits Global.System.ComponentModel.Component
    
    ''' <summary>
    ''' This adapter is built on demand by the Adapter property, which is what installs the
    ''' one-column mapping.
    ''' </summary>
    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter
    
    Private _connection As Global.System.Data.SqlClient.SqlConnection
    
    ''' <summary>
    ''' The array holds one parameterless select command, and FillAll and GetAll both run it.
    ''' </summary>
    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand
    
    ''' <summary>
    ''' When True, FillAll clears the table before loading. GetAll never reads this flag.
    ''' </summary>
    Private _clearBeforeFill As Boolean
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' Clearing starts enabled, so repeated FillAll calls do not accumulate rows.
        Me.SetClearBeforeFill(true)
    End Sub
    
    Private ReadOnly Property Adapter() As Global.System.Data.SqlClient.SqlDataAdapter
        Get
            If (Me._adapter Is Nothing) Then
                Me.InitAdapter
            End If
            Return Me._adapter
        End Get
    End Property
    
    Friend Function GetConnection() As Global.System.Data.SqlClient.SqlConnection
        If (Me._connection Is Nothing) Then
            Me.InitConnection
        End If
        Return Me._connection
    End Function
    
    Friend Sub SetConnection(ByVal value As Global.System.Data.SqlClient.SqlConnection)
        ' The connection is set before the commands are touched, so a command built during the
        ' loop below picks up this connection.
        Me._connection = value
        If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
            Me.Adapter.InsertCommand.Connection = value
        End If
        If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
            Me.Adapter.DeleteCommand.Connection = value
        End If
        If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
            Me.Adapter.UpdateCommand.Connection = value
        End If
        Dim i As Integer = 0
        ' The single select command is the only entry this loop can rebind.
        Do While (i < Me.GetCommands.Length)
            If (Not (Me.GetCommands(i)) Is Nothing) Then
                Me.GetCommands(i).Connection = value
            End If
            i = (i + 1)
        Loop
    End Sub
    
    Protected Function GetCommands() As Global.System.Data.SqlClient.SqlCommand()
        ' The first call creates the command, and the default connection along with it if none has
        ' been set.
        If (Me._commandCollection Is Nothing) Then
            Me.InitCommandCollection
        End If
        Return Me._commandCollection
    End Function
    
    Public Function IsClearBeforeFill() As Boolean
        Return Me._clearBeforeFill
    End Function
    
    Public Sub SetClearBeforeFill(ByVal value As Boolean)
        Me._clearBeforeFill = value
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        ' This mapping carries a single column, mapped to an identical name, into the typed table
        ' named below.
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = StringTable.jj(-295712309)
        tableMapping.DataSetTable = StringTable.jj(-295707616)
        tableMapping.ColumnMappings.Add(StringTable.jj(-295707570), StringTable.jj(-295707570))
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        ' The same connection string as the other two adapters is assigned here, but on a separate
        ' connection object.
        Me._connection.ConnectionString = StringTable.jj(-295713842)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitCommandCollection()
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        ' If no connection exists yet, this line creates one.
        Me._commandCollection(0).Connection = Me.GetConnection
        Me._commandCollection(0).CommandText = StringTable.jj(-295699699)
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
    Public Function FillAll(ByVal dataTable As Global.D_Daemon.DataSetMain.ShortServerNameDataTable) As Integer
        ' The command is reattached before every fill, so the adapter always runs the one select
        ' query.
        Me.Adapter.SelectCommand = Me.GetCommands(0)
        If (Me.IsClearBeforeFill = true) Then
            dataTable.Clear
        End If
        ' Fill returns how many rows it added or refreshed. With clearing on, that equals the
        ' table's row count afterwards.
        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
    Public Function GetAll() As Global.D_Daemon.DataSetMain.ShortServerNameDataTable
        Me.Adapter.SelectCommand = Me.GetCommands(0)
        ' This builds a fresh table per call and discards Fill's count, so use Rows.Count on the
        ' result instead.
        Dim dataTable As Global.D_Daemon.DataSetMain.ShortServerNameDataTable = New Global.D_Daemon.DataSetMain.ShortServerNameDataTable()
        Me.Adapter.Fill(dataTable)
        Return dataTable
    End Function
End Class
