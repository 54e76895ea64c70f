Option Strict On
Option Explicit On

Public Class dfEncryptionException
    Inherits Exception

    ''' <summary>
    ''' Passes the caller's message straight to Exception and adds no state of its own.
    ''' </summary>
    Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
