' Stands in for the outside plug-in contract PelveDor_TalbeNex_PluginInterface: a plug-in the host
' creates, hands its agent, and disposes on exit.
Imports B_Alt_TalbeNex_PluginInterface

Namespace PelveDor_TalbeNex_PluginInterface

    Public Interface ITalbeNexPlugin
        Inherits IDisposable
        ''' <summary>
        ''' Called once after the plug-in is created; the plug-in keeps the agent until Dispose.
        ''' </summary>
        Sub Initialize(ByVal Agent As ITalbeNexAgent)
    End Interface

End Namespace
