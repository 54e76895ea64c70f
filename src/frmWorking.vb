''' <summary>
''' Shown while a message is encrypted and sent; btnSend_Click refreshes and closes it.
''' </summary>
Public Class frmWorking

End Class
