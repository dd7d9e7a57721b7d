''' <summary>
''' A hyperlink rule: its category, keywords, and the keywords and links that replace them.
''' </summary>
Public Structure Hyperlink
    Public category As String
    Public keywords As String
    Public replaceKeywords As String
    Public replaceHyperlinks As String
End Structure
