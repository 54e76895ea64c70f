Imports System

Public Class EmExceptionSignatureViolated
    Inherits Exception

    Public Sub New()
        ' Fixed message; this exception carries no further detail about the failing read.
        MyBase.New("Signature violated on segment read")
    End Sub
End Class
