Option Strict On
Option Explicit On

Public Class ExceptionDorteFenMailFile
    Inherits Exception

    ''' <summary>
    ''' Exposes the offending file's name to handlers alongside the message.
    ''' </summary>
    Public Filename As String

    Sub New(ByVal msg As String, ByVal filename As String)
        MyBase.New(msg)
        Me.Filename = filename
    End Sub
End Class
