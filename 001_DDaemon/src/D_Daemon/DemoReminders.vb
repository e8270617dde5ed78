Namespace D_Daemon
' frmMain picks one of frm0Click … frm5Click at random; these three names are the same demo
' reminder as frm0Click, frm3Click and TalbeNex.frm4Click.
Public Class frm1Click
    Inherits frm0Click
End Class

Public Class frm2Click
    Inherits frm3Click
End Class

Public Class frm5Click
    Inherits TalbeNex.frm4Click
End Class
End Namespace
