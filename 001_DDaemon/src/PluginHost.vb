''' <summary>
''' Hidden control that frmMain.LoadPlugins adds. LoadPlugins reads every dll in the Plugins folder
''' beside the program, creates each public class implementing IPlugin or ITalbeNexPlugin, adds it
''' to frmMain.lPlugins or pelvedorPlugins, and hands it one shared PluginMenuControl as its agent.
''' A file that is not a loadable plug-in assembly is skipped, and so is a class already in the
''' lists, since each sign-in calls LoadPlugins again.
''' </summary>
Public Class PluginHost
    Inherits UserControl

    Public Const PluginFolder As String = "Plugins"

    Public Agent As PluginMenuControl

    Public Sub LoadPlugins()
        Dim Folder As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(PluginHost).Assembly.Location), PluginFolder)
        If Not System.IO.Directory.Exists(Folder) Then Exit Sub

        If Agent Is Nothing Then
            Agent = New PluginMenuControl
            Agent.Visible = False
            Me.Controls.Add(Agent)
        End If

        For Each FileName As String In System.IO.Directory.GetFiles(Folder, "*.dll")
            Dim Types() As Type
            Try
                Types = System.Reflection.Assembly.LoadFrom(FileName).GetExportedTypes()
            Catch ex As Exception
                Continue For
            End Try

            For Each PluginType As Type In Types
                If Not PluginType.IsClass OrElse PluginType.IsAbstract Then Continue For
                If AppState.MainForm.lPlugins.Any(Function(p) p.GetType() Is PluginType) OrElse AppState.MainForm.pelvedorPlugins.Any(Function(p) p.GetType() Is PluginType) Then Continue For
                If GetType(IPlugin).IsAssignableFrom(PluginType) Then
                    Dim Plugin As IPlugin = CType(Activator.CreateInstance(PluginType), IPlugin)
                    AppState.MainForm.lPlugins.Add(Plugin)
                    Plugin.Initialize(Agent)
                ElseIf GetType(PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin).IsAssignableFrom(PluginType) Then
                    Dim Plugin As PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin = CType(Activator.CreateInstance(PluginType), PelveDor_TalbeNex_PluginInterface.ITalbeNexPlugin)
                    AppState.MainForm.pelvedorPlugins.Add(Plugin)
                    Plugin.Initialize(Agent)
                End If
            Next
        Next
    End Sub
End Class
