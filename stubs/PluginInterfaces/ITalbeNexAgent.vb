' Stands in for the outside plug-in contract B_Alt_TalbeNex_PluginInterface: the agent the host
' hands to a plug-in (the members the program's PluginMenuControl implements) and the query
' object a plug-in gets from it.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Namespace B_Alt_TalbeNex_PluginInterface

    Public Interface ITalbeNexAgent
        Function GetCurrUserLogin() As String
        Function IsCurrUserOSAuth() As Boolean
        Function GetCurrUserID() As Integer
        Function CreateQuery() As IB_Alt_Query
        Function AddButton(ByVal Name As String, ByVal Text As String, ByVal ToolBarPic24 As Image, ByVal ToolBarPic32 As Image, ByVal ToolBarPic48 As Image) As ToolStripButton
        Sub DeleteButton(ByVal Name As String)
        Function AddMenu(ByVal Name As String, ByVal Text As String, ByVal ToolBarPic24 As Image, ByVal ToolBarPic32 As Image, ByVal ToolBarPic48 As Image) As ToolStripMenuItem
        Sub DeleteMenu(ByVal Name As String)
    End Interface

    Public Interface IB_Alt_Query
        Inherits IDisposable
        ''' <summary>
        ''' Runs the SQL and returns its first result set; Values are bound in order to @p0, @p1, …
        ''' </summary>
        Function GetTable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
    End Interface

End Namespace
