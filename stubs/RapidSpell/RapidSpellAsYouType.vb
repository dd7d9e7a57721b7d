' Stand-in for Keyoti RapidSpell (not served by any registry): RapidSpellAsYouType, the component
' that checks a text box as the user types. Here it keeps its settings and the text box it is
' given; it draws no underlines. Its checker's TextBoundary can be set like the dialog's.

Namespace Keyoti.RapidSpell

    Public Class RapidSpellAsYouType
        Inherits Component

        Private ReadOnly m_checker As New SpellCheckerEngine()

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property RapidSpellChecker As SpellCheckerEngine
            Get
                Return m_checker
            End Get
        End Property

        Public Property AddMenuText As String
        Public Property AllowAnyCase As Boolean
        Public Property AllowMixedCase As Boolean
        Public Property AutoCorrectEnabled As Boolean
        Public Property CheckAsYouType As Boolean
        Public Property CheckCompoundWords As Boolean
        Public Property CheckDisabledTextBoxes As Boolean
        Public Property CheckReadOnlyTextBoxes As Boolean
        Public Property ConsiderationRange As Integer
        Public Property ContextMenuStripEnabled As Boolean
        Public Property DictFilePath As String
        Public Property FindCapitalizedSuggestions As Boolean
        Public Property GUILanguage As LanguageType
        Public Property IgnoreAllMenuText As String
        Public Property IgnoreCapitalizedWords As Boolean
        Public Property IgnoreIncorrectSentenceCapitalization As Boolean
        Public Property IgnoreInEnglishLowerCaseI As Boolean
        Public Property IgnoreMenuText As String
        Public Property IgnoreURLsAndEmailAddresses As Boolean
        Public Property IgnoreWordsWithDigits As Boolean
        Public Property IgnoreXML As Boolean
        Public Property IncludeUserDictionaryInSuggestions As Boolean
        Public Property LanguageParser As LanguageType
        Public Property LookIntoHyphenatedText As Boolean
        Public Property OptionsEnabled As Boolean
        Public Property OptionsFileName As String
        Public Property OptionsStorageLocation As Options.UserOptions.StorageType
        Public Property RemoveDuplicateWordText As String
        Public Property SeparateHyphenWords As Boolean
        Public Property ShowAddMenuOption As Boolean
        Public Property ShowCutCopyPasteMenuOnTextBoxBase As Boolean
        Public Property ShowSuggestionsContextMenu As Boolean
        Public Property ShowSuggestionsWhenTextIsSelected As Boolean
        Public Property SuggestionsMethod As SuggestionsMethodType
        Public Property SuggestSplitWords As Boolean
        ''' <summary>
        ''' Assigning a box here attaches nothing to it, so typing in it starts no check, unlike the
        ''' library component, which watches the text box it is given and checks it as the user
        ''' types.
        ''' </summary>
        Public Property TextBoxBase As System.Windows.Forms.TextBoxBase
        Public Property TextComponent As Object
        Public Property UnderlineColor As Color
        Public Property UnderlineStyle As Global.Keyoti.RapidSpell.UnderlineStyle
        Public Property UpdateAllTextBoxes As Boolean
        Public Property UserDictionaryFile As String
        Public Property V2Parser As Boolean
        Public Property WarnDuplicates As Boolean

    End Class

End Namespace
