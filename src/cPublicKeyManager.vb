Imports System.Security.Cryptography

''' <summary>
''' Hands out the public key a sender registered at the key service, to check the signatures of
''' a received message.
''' </summary>
Class cPublicKeyManager

    ''' <summary>
    ''' The service's record is "id TAB address TAB public key XML"; an unknown id gives an empty
    ''' record and Nothing here.
    ''' </summary>
    Function GetKey(ByVal senderId As Integer) As RSACryptoServiceProvider
        Dim www As New com.obvoro.www.Service()
        Dim fields() As String = Split(www.GetKeyById(senderId), vbTab)

        If fields.Length < 3 Then Return Nothing

        Dim params As New CspParameters()
        params.Flags = CspProviderFlags.UseMachineKeyStore
        Dim rsa As New RSACryptoServiceProvider(params)
        rsa.FromXmlString(fields(2))
        Return rsa
    End Function

End Class
