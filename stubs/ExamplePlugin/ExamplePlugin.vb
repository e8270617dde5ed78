' Example plug-in (stands in for a real plug-in of the program): through the agent it adds a
' toolbar button and a tray menu item that show the signed-in user and the number of waiting jobs,
' and removes both on Dispose.
Imports System.Windows.Forms
Imports B_Alt_TalbeNex_PluginInterface
Imports PelveDor_TalbeNex_PluginInterface

Namespace ExamplePlugin

    Public Class ExamplePlugin
        Implements ITalbeNexPlugin

        Public Const ButtonName As String = "ExamplePluginButton"
        Public Const MenuName As String = "ExamplePluginMenuItem"

        Private Agent As ITalbeNexAgent

        Public Sub Initialize(ByVal Agent As ITalbeNexAgent) Implements ITalbeNexPlugin.Initialize
            Me.Agent = Agent
            AddHandler Agent.AddButton(ButtonName, "Пример модуля", Nothing, Nothing, Nothing).Click, AddressOf ShowInfo
            AddHandler Agent.AddMenu(MenuName, "Пример модуля", Nothing, Nothing, Nothing).Click, AddressOf ShowInfo
        End Sub

        Private Sub ShowInfo(ByVal sender As Object, ByVal e As EventArgs)
            Dim Text As String = "Пользователь: " & Agent.GetCurrUserLogin() & " (" & Agent.GetCurrUserID() & ")" & vbCrLf
            Try
                Using Query As IB_Alt_Query = Agent.CreateQuery()
                    Text &= "Ожидающих заданий: " & Query.GetTable("SELECT COUNT(*) FROM Jobs WHERE State = @p0", "W").Rows(0)(0).ToString()
                End Using
            Catch ex As Exception
                Text &= ex.Message
            End Try
            MessageBox.Show(Text, "Пример модуля")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Agent Is Nothing Then Exit Sub
            Agent.DeleteButton(ButtonName)
            Agent.DeleteMenu(MenuName)
            Agent = Nothing
        End Sub

    End Class

End Namespace
