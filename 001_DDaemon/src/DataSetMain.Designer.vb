Option Strict Off
Option Explicit On


<Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
 Global.System.ComponentModel.DataObjectAttribute(True), _
 Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
Partial Public NotInheritable Class SearchTableAdapter
    Inherits Global.System.ComponentModel.Component

    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

    Private _connection As Global.System.Data.SqlClient.SqlConnection

    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

    Private _clearBeforeFill As Boolean

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Sub New()
        MyBase.New()
        Me.SetClearBeforeFill(True)
    End Sub
End Class

<Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
 Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
 Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.ComponentModel.DataObjectAttribute(True)> _
Public NotInheritable Class ListTableAdapter
    Inherits Global.System.ComponentModel.Component

    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

    Private _connection As Global.System.Data.SqlClient.SqlConnection

    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

    Private _clearBeforeFill As Boolean

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
        MyBase.New()
        Me.SetClearBeforeFill(True)
    End Sub

    Private Function GetAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
        If (Me._adapter Is Nothing) Then
            Me.InitAdapter()
        End If
        Return Me._adapter
    End Function

    Friend Function GetConnection() As Global.System.Data.SqlClient.SqlConnection
        If (Me._connection Is Nothing) Then
            Me.InitConnection()
        End If
        Return Me._connection
    End Function

    Friend Sub SetConnection(ByVal value As Global.System.Data.SqlClient.SqlConnection)
        Me._connection = value
        If (Not (Me.GetAdapter().InsertCommand) Is Nothing) Then
            Me.GetAdapter().InsertCommand.Connection = value
        End If
        If (Not (Me.GetAdapter().DeleteCommand) Is Nothing) Then
            Me.GetAdapter().DeleteCommand.Connection = value
        End If
        If (Not (Me.GetAdapter().UpdateCommand) Is Nothing) Then
            Me.GetAdapter().UpdateCommand.Connection = value
        End If
        Dim index As Integer = 0
        Do While (index < Me.GetCommands().Length)
            If (Not (Me.GetCommands()(index)) Is Nothing) Then
                Me.GetCommands()(index).Connection = value
            End If
            index = (index + 1)
        Loop
    End Sub

    Protected Function GetCommands() As Global.System.Data.SqlClient.SqlCommand()
        If (Me._commandCollection Is Nothing) Then
            Me.InitCommandCollection()
        End If
        Return Me._commandCollection
    End Function

    Public Function ClearBeforeFill() As Boolean
        Return Me._clearBeforeFill
    End Function

    Public Sub SetClearBeforeFill(ByVal value As Boolean)
        Me._clearBeforeFill = value
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "<source table>"
        tableMapping.DataSetTable = "<list table>"
        tableMapping.ColumnMappings.Add("<list column 1>", "<list column 1>")
        tableMapping.ColumnMappings.Add("<list column 2>", "<list column 2>")
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        Me._connection.ConnectionString = "<list connection string>"
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitCommandCollection()
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.GetConnection()
        Me._commandCollection(0).CommandText = "<list select command>"
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("<list parameter>", Global.System.Data.SqlDbType.VarChar, 1024, Global.System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
    End Sub

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True)> _
    Public Function Fill(ByVal dataTable As D_Daemon.DataSetMain.MBAnalitDataTable, ByVal filter As String) As Integer
        Me.GetAdapter().SelectCommand = Me.GetCommands()(0)
        If (filter Is Nothing) Then
            Throw New Global.System.ArgumentNullException("<list parameter name>")
        Else
            Me.GetAdapter().SelectCommand.Parameters(0).Value = CType(filter, String)
        End If
        If (Me.ClearBeforeFill() = True) Then
            dataTable.Clear()
        End If
        Dim returnValue As Integer = Me.GetAdapter().Fill(dataTable)
        Return returnValue
    End Function

    <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], True), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Function GetData(ByVal filter As String) As D_Daemon.DataSetMain.MBAnalitDataTable
        Me.GetAdapter().SelectCommand = Me.GetCommands()(0)
        If (filter Is Nothing) Then
            Throw New Global.System.ArgumentNullException("<list parameter name>")
        Else
            Me.GetAdapter().SelectCommand.Parameters(0).Value = CType(filter, String)
        End If
        Dim dataTable As D_Daemon.DataSetMain.MBAnalitDataTable = New D_Daemon.DataSetMain.MBAnalitDataTable()
        Me.GetAdapter().Fill(dataTable)
        Return dataTable
    End Function
End Class

<Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
 Global.System.ComponentModel.DataObjectAttribute(True), _
 Global.System.ComponentModel.ToolboxItem(True)> _
Public NotInheritable Class IdLookupTableAdapter
    Inherits Global.System.ComponentModel.Component

    Private WithEvents _adapter As Global.System.Data.SqlClient.SqlDataAdapter

    Private _connection As Global.System.Data.SqlClient.SqlConnection

    Private _commandCollection() As Global.System.Data.SqlClient.SqlCommand

    Private _clearBeforeFill As Boolean

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Sub New()
        MyBase.New()
        Me.SetClearBeforeFill(True)
    End Sub

    Private Function GetAdapter() As Global.System.Data.SqlClient.SqlDataAdapter
        If (Me._adapter Is Nothing) Then
            Me.InitAdapter()
        End If
        Return Me._adapter
    End Function

    Friend Function GetConnection() As Global.System.Data.SqlClient.SqlConnection
        If (Me._connection Is Nothing) Then
            Me.InitConnection()
        End If
        Return Me._connection
    End Function

    Friend Sub SetConnection(ByVal value As Global.System.Data.SqlClient.SqlConnection)
        Me._connection = value
        If (Not (Me.GetAdapter().InsertCommand) Is Nothing) Then
            Me.GetAdapter().InsertCommand.Connection = value
        End If
        If (Not (Me.GetAdapter().DeleteCommand) Is Nothing) Then
            Me.GetAdapter().DeleteCommand.Connection = value
        End If
        If (Not (Me.GetAdapter().UpdateCommand) Is Nothing) Then
            Me.GetAdapter().UpdateCommand.Connection = value
        End If
        Dim index As Integer = 0
        Do While (index < Me.GetCommands().Length)
            If (Not (Me.GetCommands()(index)) Is Nothing) Then
                Me.GetCommands()(index).Connection = value
            End If
            index = (index + 1)
        Loop
    End Sub

    Protected Function GetCommands() As Global.System.Data.SqlClient.SqlCommand()
        If (Me._commandCollection Is Nothing) Then
            Me.InitCommandCollection()
        End If
        Return Me._commandCollection
    End Function

    Public Function ClearBeforeFill() As Boolean
        Return Me._clearBeforeFill
    End Function

    Public Sub SetClearBeforeFill(ByVal value As Boolean)
        Me._clearBeforeFill = value
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub InitAdapter()
        Me._adapter = New Global.System.Data.SqlClient.SqlDataAdapter()
        Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "<source table>"
        tableMapping.DataSetTable = "<lookup table>"
        tableMapping.ColumnMappings.Add("<lookup column 1>", "<lookup column 1>")
        tableMapping.ColumnMappings.Add("<lookup column 2>", "<lookup column 2>")
        tableMapping.ColumnMappings.Add("<lookup column 3>", "<lookup column 3>")
        tableMapping.ColumnMappings.Add("<lookup column 4>", "<lookup column 4>")
        tableMapping.ColumnMappings.Add("<lookup column 5>", "<lookup column 5>")
        tableMapping.ColumnMappings.Add("<lookup column 6>", "<lookup column 6>")
        tableMapping.ColumnMappings.Add("<lookup column 7>", "<lookup column 7>")
        Me._adapter.TableMappings.Add(tableMapping)
    End Sub

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitConnection()
        Me._connection = New Global.System.Data.SqlClient.SqlConnection()
        Me._connection.ConnectionString = "<lookup connection string>"
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub InitCommandCollection()
        Me._commandCollection = New Global.System.Data.SqlClient.SqlCommand(0) {}
        Me._commandCollection(0) = New Global.System.Data.SqlClient.SqlCommand()
        Me._commandCollection(0).Connection = Me.GetConnection()
        Me._commandCollection(0).CommandText = "<lookup select command>"
        Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        Me._commandCollection(0).Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("<lookup parameter>", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "", Global.System.Data.DataRowVersion.Current, False, Nothing, "", "", ""))
    End Sub

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Function Fill2(ByVal dataTable As D_Daemon.DataSetMain.SheduleDataTable, ByVal id As Integer) As Integer
        Me.GetAdapter().SelectCommand = Me.GetCommands()(0)
        Me.GetAdapter().SelectCommand.Parameters(0).Value = CType(id, Integer)
        If (Me.ClearBeforeFill() = True) Then
            dataTable.Clear()
        End If
        Dim returnValue As Integer = Me.GetAdapter().Fill(dataTable)
        Return returnValue
    End Function

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
     Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function GetData2(ByVal id As Integer) As D_Daemon.DataSetMain.SheduleDataTable
        Me.GetAdapter().SelectCommand = Me.GetCommands()(0)
        Me.GetAdapter().SelectCommand.Parameters(0).Value = CType(id, Integer)
        Dim dataTable As D_Daemon.DataSetMain.SheduleDataTable = New D_Daemon.DataSetMain.SheduleDataTable()
        Me.GetAdapter().Fill(dataTable)
        Return dataTable
    End Function
End Class
