''' <summary>
''' Asks for the pass phrase of a received message. OpenEmail reads txtPhrase after OK; an empty
''' phrase is valid for a message encrypted to the reader's own key.
''' </summary>
Public Class dlgGetPassphrase

End Class
