''' <summary>
''' Shows this version's changes, read-only.
''' </summary>
Public Class ChangeLog
    Inherits System.Windows.Forms.Form

End Class
