Option Strict On
Option Explicit On

Public Class comboCode
    Public code As String
    Public text As String

    ''' <summary>
    ''' code is the stored value; text is what gets displayed.
    ''' </summary>
    Sub New(ByVal code As String, ByVal text As String)
        Me.code = code
        Me.text = text
    End Sub

    ''' <summary>
    ''' Controls that show items through ToString display only text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return text
    End Function
End Class
