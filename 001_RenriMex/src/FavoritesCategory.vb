''' <summary>
''' Chooses a favourites category.
''' </summary>
Public Class FavoritesCategory
    Inherits System.Windows.Forms.Form

    Public Structure FavoritesOptions
        Public Category As String
    End Structure

    Private m_options As FavoritesOptions

    Public Property Options() As FavoritesOptions
        Get
            Return m_options
        End Get
        Set(ByVal value As FavoritesOptions)
            m_options = value
        End Set
    End Property

    Public Sub SelectMode()
        Throw New NotImplementedException()
    End Sub

    Public Sub LoadFavorites(ByVal favorites As Hashtable)
        Throw New NotImplementedException()
    End Sub

End Class
