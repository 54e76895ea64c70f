Option Strict On
Option Explicit On 
''' <summary>
''' Keys are case-insensitive: every key is upper-cased before lookup or storage, so "Name" and
''' "NAME" share one entry.
''' </summary>
Class AssociativeStringArray
    ' AssociativeStringArray.vb
    ' Associative String Array "Dictionary" version
    Private masDict As New Dictionary(Of String, String)

    Public Sub New()

    End Sub
    Default Property ItemOf(ByVal key As String) As String
        Get
            If masDict.ContainsKey(key.ToUpper) Then
                Return masDict(key.ToUpper)
            Else
                ' A missing key reads as an empty string instead of throwing, and reading never
                ' adds an entry.
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            If masDict.ContainsKey(key.ToUpper) Then
                masDict(key.ToUpper) = Value
            Else
                masDict.Add(key.ToUpper, Value)
            End If
        End Set
    End Property
End Class
