' Stand-in for Keyoti RapidSpell (not served by any registry): RapidSpellDialogTexts, the
' captions and messages of the spelling dialog. The dialog's buttons and labels take their text
' from here each time a check starts.

Namespace Keyoti.RapidSpell

    Public Class RapidSpellDialogTexts

        Public Property AddButtonText As String = "A&dd"
        Public Property CancelButtonText As String = "Canc&el"
        Public Property ChangeAllButtonText As String = "Chan&ge All"
        Public Property ChangeButtonText As String = "&Change"
        Public Property CheckCompletePopUpText As String = "The spelling check is complete."
        Public Property CheckCompletePopUpTitle As String = "Spelling"
        Public Property CheckingSpellingText As String = "Checking Document..."
        Public Property DialogTitleText As String = "Spelling"
        Public Property FindingSuggestionsLabelText As String = "Finding Suggestions..."
        Public Property FindSuggestionsLabelText As String = "Find Suggestions?"
        Public Property FinishedCheckingSelectionPopUpText As String = "Finished checking selection, would you like to check the rest of the text?"
        Public Property FinishedCheckingSelectionPopUpTitle As String = "Finished Checking Selection"
        Public Property IgnoreAllButtonText As String = "Ignore &All"
        Public Property IgnoreButtonText As String = "&Ignore"
        Public Property InDictionaryLabelText As String = "In Dictionary:"
        Public Property LoadingDictionaryText As String = "Loading Dictionary..."
        Public Property NoSuggestionsText As String = "No Suggestions."
        Public Property NotInDictionaryLabelText As String = "Not In Dictionary:"
        Public Property OptionsButtonText As String = "Options..."
        Public Property OptionsFormAdvancedSettingsText As String = "Advanced Settings"
        Public Property OptionsFormAlwaysSuggestCorrectionsText As String = "Always suggest corrections"
        Public Property OptionsFormBasicSettingsText As String = "Basic Settings"
        Public Property OptionsFormCancelText As String = "Cancel"
        Public Property OptionsFormCheckAsYouTypeText As String = "Check spelling as you type"
        Public Property OptionsFormIgnoreImproperCaseText As String = "Ignore improper case (eg. ""australia"", ""tABle"")"
        Public Property OptionsFormIgnoreInternetAddressesText As String = "Ignore internet addresses and emails"
        Public Property OptionsFormIgnoreWordsInUppercaseText As String = "Ignore words in UPPERCASE"
        Public Property OptionsFormIgnoreWordsWithNumbersText As String = "Ignore words with numbers"
        Public Property OptionsFormOKText As String = "OK"
        Public Property OptionsFormRecheckTextText As String = "Recheck Text"
        Public Property OptionsFormSuggestFromMainDictionaryOnlyText As String = "Suggest from main dictionary only"
        Public Property OptionsFormTitleText As String = "Spelling"
        Public Property OptionsFormUserDictionaryEditText As String = "User Dictionary..."
        Public Property RemoveDuplicateWordText As String = "Remove duplicate word"
        Public Property ResumeButtonText As String = "&Resume"
        Public Property SuggestionsLabelText As String = "Suggestions:"
        Public Property UndoButtonText As String = "Undo"
        Public Property UserDictionaryFormAddText As String = "Add"
        Public Property UserDictionaryFormCancelText As String = "Cancel"
        Public Property UserDictionaryFormContentsText As String = "User Dictionary Contents"
        Public Property UserDictionaryFormDeleteText As String = "Delete"
        Public Property UserDictionaryFormDictionaryLabelText As String = "Dictionary:"
        Public Property UserDictionaryFormOKText As String = "OK"
        Public Property UserDictionaryFormTitleText As String = "User Dictionary"
        Public Property UserDictionaryFormWordLabelText As String = "Word:"

    End Class

End Namespace
