''' <summary>
''' Manages the favourites in g_favorites.
''' </summary>
Public Class Favorites
    Inherits System.Windows.Forms.Form

End Class
