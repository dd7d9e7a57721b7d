''' <summary>
''' Exports an article's spin text.
''' </summary>
Public Class Export
    Inherits System.Windows.Forms.Form

    Public Article As String = ""

End Class
