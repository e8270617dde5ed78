' Stands in for the outside query object B_Alt_dbQuery.B_Alt_Query: a SqlClient connection to the
' given server and database, opened on first use.
Imports System.Data
Imports System.Data.SqlClient
Imports B_Alt_TalbeNex_PluginInterface

Namespace B_Alt_dbQuery

    Public Class B_Alt_Query
        Implements IB_Alt_Query

        Public ReadOnly Property Connection As SqlConnection

        ''' <summary>
        ''' Trusted uses the Windows account; otherwise User and Password sign in.
        ''' </summary>
        Public Sub New(ByVal Server As String, ByVal DataBase As String, ByVal Trusted As Boolean, ByVal User As String, ByVal Password As String)
            Dim Builder As New SqlConnectionStringBuilder
            Builder.DataSource = Server
            Builder.InitialCatalog = DataBase
            Builder.IntegratedSecurity = Trusted
            If Not Trusted Then
                Builder.UserID = User
                Builder.Password = Password
            End If
            Connection = New SqlConnection(Builder.ConnectionString)
        End Sub

        Public Function GetTable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable Implements IB_Alt_Query.GetTable
            If Connection.State <> ConnectionState.Open Then Connection.Open()
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Dim Table As New DataTable
                Using Adapter As New SqlDataAdapter(Command)
                    Adapter.Fill(Table)
                End Using
                Return Table
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub

    End Class

End Namespace
