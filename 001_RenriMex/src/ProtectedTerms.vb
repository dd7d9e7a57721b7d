''' <summary>
''' Edits the protected-term categories and their terms in g_protected.
''' </summary>
Public Class ProtectedTerms
    Inherits System.Windows.Forms.Form

End Class
