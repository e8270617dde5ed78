''' <summary>
''' The program's own plug-in contract. PluginHost creates each class that implements it, hands it
''' the agent through Initialize, and frmMain disposes it on exit.
''' </summary>
Public Interface IPlugin
    Inherits IDisposable

    Sub Initialize(ByVal Agent As B_Alt_TalbeNex_PluginInterface.ITalbeNexAgent)
End Interface
