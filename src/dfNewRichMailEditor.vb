' A RichTextBox subclass that adds no members of its own.
Imports System.Windows.Forms

Public Class dfNewRichMailEditor
    Inherits System.Windows.Forms.RichTextBox

End Class
