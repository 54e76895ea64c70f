Imports System.ComponentModel
Imports System.Configuration
Imports System.Configuration.Install

''' <summary>
''' RunInstaller(True) lets installer tools find this class and call OnAfterInstall once the files
''' are in place.
''' </summary>
<RunInstaller(True)> Public Class Installer
    Inherits System.Configuration.Install.Installer

    ''' <summary>
    ''' Returns True when no configuration is needed or ConfigureApplication succeeds. Returns False
    ''' when ConfigureApplication reports failure or any step throws, because the Catch swallows
    ''' every exception.
    ''' </summary>
    Public Function SetupConfigure() As Boolean
        Try
            If (needsConfig()) Then
                InitializeApplication()
                If ConfigureApplication() Then
                    ' Opens the getting-started page with the system's default handler, and only
                    ' after a successful configuration.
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
        ' installutil's own config is the one in effect: the key service's address is taken from the program's.
        Dim own As ClientSettingsSection = CType(ConfigurationManager.OpenExeConfiguration(Me.GetType().Assembly.Location).GetSection("applicationSettings/encryptedMail.My.MySettings"), ClientSettingsSection)
        ' Runs before SetupConfigure so that configuration sees the program's service address.
        My.Settings("encryptedMail_com_obvoro_www_Service") = own.Settings.Get("encryptedMail_com_obvoro_www_Service").Value.ValueXml.InnerText
        ' A False result undoes the install through Rollback with the same saved state.
        If Not SetupConfigure() Then
            Rollback(savedState)
        End If
    End Sub

End Class
