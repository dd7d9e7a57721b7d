Namespace HtmlStripTags

    Public Class HtmlHelper

        Public Shared Function HtmlStripTags(ByVal html As String, ByVal b1 As Boolean, ByVal b2 As Boolean) As String
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
