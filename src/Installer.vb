Imports System.ComponentModel
Imports System.Configuration
Imports System.Configuration.Install

<RunInstaller(True)> Public Class Installer
    Inherits System.Configuration.Install.Installer

    Public Function SetupConfigure() As Boolean
        Try
            If (needsConfig()) Then
                InitializeApplication()
                If ConfigureApplication() Then
                    System.Diagnostics.Process.Start("http://www.keyvendor.example/encryptedmailgettingstarted.asp")
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Protected Overrides Sub OnAfterInstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.OnAfterInstall(savedState)
        If Not SetupConfigure() Then
            Rollback(savedState)
        End If
    End Sub

End Class
