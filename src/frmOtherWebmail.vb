''' <summary>
''' Declares an empty class body with no members or handlers.
''' </summary>
Public Class frmOtherWebmail

End Class
