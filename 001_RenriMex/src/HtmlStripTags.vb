Namespace HtmlStripTags

    Public Class HtmlHelper

        ''' <summary>
        ''' Removes every tag and comment and keeps the text between them as it stands, spaces and
        ''' line breaks included, so "&lt;p&gt;Big &lt;b&gt;dog&lt;/b&gt;&lt;/p&gt;" gives "Big dog". With
        ''' replaceNamedEntities, entities such as &amp;amp; and &amp;quot; become their characters;
        ''' with replaceNumberedEntities, entities such as &amp;#39; and &amp;#x2019; do. An entity
        ''' that is not known stays as it is.
        ''' </summary>
        Public Shared Function HtmlStripTags(ByVal htmlContent As String, ByVal replaceNamedEntities As Boolean, ByVal replaceNumberedEntities As Boolean) As String
            Dim stripped As String = Text.RegularExpressions.Regex.Replace(htmlContent, "<!--.*?-->|<[^>]*>", "", Text.RegularExpressions.RegexOptions.Singleline)
            ' The tags go first and the entities are replaced in one pass, so an encoded "&lt;b&gt;"
            ' stays the text "<b>" and "&amp;#39;" gives "&#39;".
            Return Text.RegularExpressions.Regex.Replace(stripped, "&(#[0-9]+|#[xX][0-9A-Fa-f]+|[A-Za-z][A-Za-z0-9]*);",
                Function(m)
                    If m.Value.StartsWith("&#") Then
                        If replaceNumberedEntities Then Return Web.HttpUtility.HtmlDecode(m.Value)
                    ElseIf replaceNamedEntities Then
                        Return Web.HttpUtility.HtmlDecode(m.Value)
                    End If
                    Return m.Value
                End Function)
        End Function

    End Class

End Namespace
