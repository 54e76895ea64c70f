Imports System.Security.Cryptography
Imports Microsoft.Win32
Partial Public Class frmMailMessage
    Inherits System.Windows.Forms.Form
#Region "Declare Variables"

#End Region

#Region "Sub to Insert Inline Images"

    ' Insert a picture.

    Public Sub InsertPictureInRichTextBox(ByVal RTB As RichTextBox, ByVal Picture As Image)
        ' Copy the image to the Clipboard.
        Clipboard.Clear()
        ' This overwrites whatever the user had on the shared system clipboard, so their copied
        ' content is lost after a picture is inserted. Clipboard calls need an STA thread, and a
        ' Nothing picture makes SetImage throw before anything is pasted. SendMessage is
        ' synchronous, so the image is still on the clipboard when the box handles WM_PASTE. The
        ' picture lands at the caret and replaces any selected text. Reading RTB.Handle creates
        ' the control's handle if it does not exist yet.
        Clipboard.SetImage(Picture)
        ' Paste the Clipboard into the RichTextBox.
        SendMessage(RTB.Handle, WM_PASTE, IntPtr.Zero, IntPtr.Zero)
    End Sub

#End Region

End Class
