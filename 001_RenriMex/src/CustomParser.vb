''' <summary>
''' Reports braces, pipes and any comma followed directly by a letter or digit as not being
''' non-breaking whitespace for the spell checker's text boundary; every other position goes to the
''' base class rule.
''' </summary>
Public Class CustomParser
    Inherits Keyoti.RapidSpell.FrameWorkSpecific.AdvancedTextBoundary
    Protected Overrides Function isAtNonBreakingWhiteSpace(ByVal position As Integer, ByVal previousIsIfThisIs As Boolean, ByVal nextIsIfThisIs As Boolean) As Boolean
        Dim sChar As String = theText(position)
        If sChar = "{" OrElse sChar = "}" OrElse sChar = "|" OrElse (sChar = "," AndAlso position < theText.Length - 1 AndAlso Char.IsLetterOrDigit(theText(position + 1))) Then Return False
        Return MyBase.isAtNonBreakingWhiteSpace(position, previousIsIfThisIs, nextIsIfThisIs)
    End Function


End Class
