''' <summary>
''' Class frmMessage declares no members, fields or handlers of its own.
''' </summary>
Public Class frmMessage

End Class
