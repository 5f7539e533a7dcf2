''' <summary>
''' Communication -> Setup. frmMain reads and fills the controls (SaveInitialControl,
''' RefreshInitialControl, showCmbComm); the list orders follow PortConfig's enums.
''' </summary>
Public Class frmConnect

End Class
