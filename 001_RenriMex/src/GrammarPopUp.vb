''' <summary>
''' Shows a page by passing the given address to the web control's Navigate method.
''' </summary>
Public Class GrammarPopUp

    Friend Sub ShowPage(ByVal url As String)
        web.Navigate(url)
    End Sub

End Class
