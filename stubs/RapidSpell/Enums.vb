' Stand-in for Keyoti RapidSpell (not served by any registry): the enumerations the program's
' designers set on the spelling components. Only the values the program uses are listed.

Namespace Keyoti.RapidSpell

    ''' <summary>Language of the user interface and of the word parser.</summary>
    Public Enum LanguageType
        English
    End Enum

    ''' <summary>Which text boxes an "All" action (Change All, Ignore All) reaches.</summary>
    Public Enum OperationScope
        ClickedTextBoxOnly
    End Enum

    ''' <summary>How suggestions are looked for.</summary>
    Public Enum SuggestionsMethodType
        HashingSuggestions
        Hybrid
    End Enum

    ''' <summary>How misspelt words are underlined.</summary>
    Public Enum UnderlineStyle
        Squiggle
        ZigZag
    End Enum

End Namespace

Namespace Keyoti.RapidSpell.Options

    ''' <summary>User options of the spelling components; only the storage kinds are used.</summary>
    Public Class UserOptions

        ''' <summary>Where the user's options are kept.</summary>
        Public Enum StorageType
            Software
            IsolatedStorage
            OptionsFile
        End Enum

    End Class

End Namespace
