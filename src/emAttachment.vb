Option Strict On
Option Explicit On

Imports System.IO

Class emAttachment

    Private msFilename As String

    Public Property Filename() As String
        Get
            Return msFilename
        End Get
        Set(ByVal value As String)
            msFilename = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the two-argument constructor; it defaults to False.
    ''' </summary>
    Private mbTemporary As Boolean = False
    Private msTempFile As String = Nothing

    Sub New(ByVal pfilename As String)
        msFilename = pfilename
    End Sub

    Sub New(ByVal pFilename As String, ByVal temp As Boolean)
        msFilename = pFilename
        mbTemporary = temp
    End Sub

    ''' <summary>
    ''' Only the name part of the path is shown; for example, "C:\docs\report.pdf" displays as
    ''' "report.pdf".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Path.GetFileName(msFilename)
    End Function
End Class
