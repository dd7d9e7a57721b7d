' Stand-in for Keyoti RapidSpell (not served by any registry): RapidSpellDialog, the spelling
' dialog. Check() walks the words of TextBoxBaseToCheck (as CheckerEngine.TextBoundary splits
' them), selects each misspelt one in the text box and shows it with its suggestions; the buttons
' change, ignore or add it, and changes are made in the text box in place.
' The form's own properties (ControlBox, FormBorderStyle, Icon, Location, TopMost ...) are the
' Form's; the other settings are stored, and those below in the Check region are honoured.

Namespace Keyoti.RapidSpell

    Public Class RapidSpellDialog
        Inherits Form

        Private ReadOnly m_checkerEngine As New SpellCheckerEngine()
        Private ReadOnly m_texts As New RapidSpellDialogTexts()

        Private notInDictionaryLabel As Label
        Private queryTextBox As TextBox
        Private suggestionsLabel As Label
        Private WithEvents suggestionsListBox As ListBox
        Private WithEvents ignoreButton As Button
        Private WithEvents ignoreAllButton As Button
        Private WithEvents addButton As Button
        Private WithEvents changeButton As Button
        Private WithEvents changeAllButton As Button
        Private WithEvents cancelCheckButton As Button

        ' State of the check in progress.
        Private m_box As TextBoxBase
        Private m_text As String
        Private m_words As List(Of Integer())
        Private m_wordIndex As Integer
        Private m_shift As Integer
        Private m_wordStart As Integer
        Private m_word As String
        Private m_finished As Boolean
        Private ReadOnly m_ignoreAll As New HashSet(Of String)
        Private ReadOnly m_changeAll As New Dictionary(Of String, String)

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

#Region "Settings"

        Public ReadOnly Property CheckerEngine As SpellCheckerEngine
            Get
                Return m_checkerEngine
            End Get
        End Property

        Public ReadOnly Property Texts As RapidSpellDialogTexts
            Get
                Return m_texts
            End Get
        End Property

        Public Property TextBoxBaseToCheck As TextBoxBase
        Public Property DictFilePath As String
        Public Property UserDictionaryFile As String
        Public Property ShowFinishedBoxAtEnd As Boolean = True
        Public Property IgnoreWordsWithDigits As Boolean = True
        Public Property IgnoreURLsAndEmailAddresses As Boolean = True
        Public Property IgnoreCapitalizedWords As Boolean
        Public Property ModalOwner As IWin32Window

        ''' <summary>Check() always waits for the user to finish, whatever this holds.</summary>
        Public Shadows Property Modal As Boolean = True

        Public Property AllOperationScope As OperationScope
        Public Property AllowAnyCase As Boolean
        Public Property AllowMixedCase As Boolean
        Public Property AlwaysShowDialog As Boolean
        Public Property CheckCompoundWords As Boolean
        Public Property CheckDisabledTextBoxes As Boolean
        Public Property CheckFromStartOfTextOnMultiples As Boolean
        Public Property CheckReadOnlyTextBoxes As Boolean
        Public Property ConsiderationRange As Integer
        Public Property FindCapitalizedSuggestions As Boolean
        Public Property GUILanguage As LanguageType
        Public Property IgnoreIncorrectSentenceCapitalization As Boolean
        Public Property IgnoreInEnglishLowerCaseI As Boolean
        Public Property IgnoreXML As Boolean
        Public Property IncludeUserDictionaryInSuggestions As Boolean
        Public Property LanguageParser As LanguageType
        Public Property LookIntoHyphenatedText As Boolean
        Public Property ModalAutoDispose As Boolean
        Public Property OptionsEnabled As Boolean
        Public Property OptionsFileName As String
        Public Property OptionsStorageLocation As Options.UserOptions.StorageType
        Public Property QueryTextBoxMultiline As Boolean
        Public Property SeparateHyphenWords As Boolean
        ''' <summary>
        ''' ShowContextSentence is only stored: queryTextBox always holds the bare misspelt word,
        ''' never the sentence around it, unlike the library dialog.
        ''' </summary>
        Public Property ShowContextSentence As Boolean
        Public Property ShowOptionForCheckAsYouType As Boolean
        ''' <summary>
        ''' ShowOptionsButton and ShowUndoButton are only stored. The form has just the Ignore,
        ''' Ignore All, Add, Change, Change All and Cancel buttons, so setting either to True shows
        ''' no extra button, unlike the library dialog.
        ''' </summary>
        Public Property ShowOptionsButton As Boolean
        Public Property ShowUndoButton As Boolean
        Public Property SuggestionsMethod As SuggestionsMethodType
        Public Property SuggestSplitWords As Boolean
        Public Property ThirdPartyTextComponentToCheck As Object
        Public Property V2Parser As Boolean
        Public Property WarnDuplicates As Boolean

#End Region

#Region "Check"

        ''' <summary>
        ''' Checks TextBoxBaseToCheck from its start and returns when the user has finished or
        ''' cancelled. The dialog opens only when a misspelt word is found.
        ''' </summary>
        Public Sub Check()
            ' Only TextBoxBaseToCheck is checked. A component set in
            ' ThirdPartyTextComponentToCheck is ignored, and with no text box Check() returns at
            ' once. The library dialog instead checks such a component when it is set.
            If TextBoxBaseToCheck Is Nothing Then Exit Sub

            m_checkerEngine.Prepare(DictFilePath, UserDictionaryFile)
            m_box = TextBoxBaseToCheck
            m_text = m_box.Text
            m_words = m_checkerEngine.TextBoundary.FindWords(m_text)
            m_wordIndex = -1
            m_shift = 0
            m_finished = False
            m_ignoreAll.Clear()
            m_changeAll.Clear()
            ApplyTexts()

            ' The selected word must stay visible while the dialog has the focus.
            Dim hideSelection As Boolean = m_box.HideSelection
            m_box.HideSelection = False
            ' AlwaysShowDialog is not consulted here. When no misspelt word is found the dialog
            ' never opens, unlike the library dialog, which opens it even then when that property
            ' is True.
            If FindNextError() Then
                If ModalOwner Is Nothing Then
                    ShowDialog()
                Else
                    ShowDialog(ModalOwner)
                End If
            End If
            m_box.HideSelection = hideSelection
            m_box = Nothing

            If m_finished AndAlso ShowFinishedBoxAtEnd Then
                MessageBox.Show(m_texts.CheckCompletePopUpText, m_texts.CheckCompletePopUpTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' Moves to the next misspelt word and shows it; words marked Change All are changed on
        ''' the way. Returns False (and marks the check finished) when there is none left.
        ''' </summary>
        Private Function FindNextError() As Boolean
            m_wordIndex += 1
            Do While m_wordIndex < m_words.Count
                Dim start As Integer = m_words(m_wordIndex)(0) + m_shift
                Dim word As String = m_text.Substring(start, m_words(m_wordIndex)(1))

                If m_changeAll.ContainsKey(word) Then
                    ReplaceWord(start, word, m_changeAll(word))
                ElseIf Not IsSkipped(word, start) AndAlso Not m_ignoreAll.Contains(word) AndAlso Not m_checkerEngine.IsCorrect(word) Then
                    ShowWord(start, word)
                    Return True
                End If
                m_wordIndex += 1
            Loop

            m_finished = True
            Return False
        End Function

        ''' <summary>Words the settings leave unchecked: with digits, internet addresses, UPPERCASE.</summary>
        Private Function IsSkipped(ByVal word As String, ByVal start As Integer) As Boolean
            If IgnoreWordsWithDigits AndAlso word.Any(AddressOf Char.IsDigit) Then Return True
            If IgnoreCapitalizedWords AndAlso word = word.ToUpper() AndAlso word <> word.ToLower() Then Return True
            If IgnoreURLsAndEmailAddresses Then
                ' The run of text between white space around the word is the address, if any.
                Dim first As Integer = start
                Dim last As Integer = start + word.Length
                Do While first > 0 AndAlso Not Char.IsWhiteSpace(m_text(first - 1))
                    first -= 1
                Loop
                Do While last < m_text.Length AndAlso Not Char.IsWhiteSpace(m_text(last))
                    last += 1
                Loop
                Dim token As String = m_text.Substring(first, last - first)
                If token.Contains("://") OrElse token.Contains("@") OrElse token.ToLower().Contains("www.") Then Return True
            End If
            Return False
        End Function

        ''' <summary>Selects the word in the text box and fills the dialog with it and its suggestions.</summary>
        Private Sub ShowWord(ByVal start As Integer, ByVal word As String)
            m_wordStart = start
            m_word = word
            m_box.Select(start, word.Length)
            m_box.ScrollToCaret()

            queryTextBox.Text = word
            suggestionsListBox.Items.Clear()
            Dim suggestions As List(Of String) = m_checkerEngine.Suggest(word)
            If suggestions.Count = 0 Then
                suggestionsListBox.Items.Add(m_texts.NoSuggestionsText)
                suggestionsListBox.Enabled = False
            Else
                suggestionsListBox.Enabled = True
                For Each suggestion As String In suggestions
                    suggestionsListBox.Items.Add(suggestion)
                Next
                suggestionsListBox.SelectedIndex = 0
            End If
            queryTextBox.Focus()
        End Sub

        ''' <summary>Replaces the word at start in the text box, keeping the later word positions right.</summary>
        Private Sub ReplaceWord(ByVal start As Integer, ByVal word As String, ByVal replacement As String)
            If replacement = word Then Exit Sub

            m_box.Select(start, word.Length)
            m_box.SelectedText = replacement
            m_text = m_text.Remove(start, word.Length).Insert(start, replacement)
            m_shift += replacement.Length - word.Length
        End Sub

        ''' <summary>
        ''' The replacement for the shown word: the text typed into the word box when the user
        ''' edited it, otherwise the chosen suggestion, otherwise the word itself.
        ''' </summary>
        Private Function ChosenReplacement() As String
            If queryTextBox.Text <> m_word Then Return queryTextBox.Text
            If suggestionsListBox.Enabled AndAlso suggestionsListBox.SelectedItem IsNot Nothing Then
                Return CStr(suggestionsListBox.SelectedItem)
            End If
            Return m_word
        End Function

        ''' <summary>Goes on to the next misspelt word, or closes the dialog when there is none.</summary>
        Private Sub ContinueCheck()
            If Not FindNextError() Then
                DialogResult = DialogResult.OK
            End If
        End Sub

        Private Sub changeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles changeButton.Click
            ReplaceWord(m_wordStart, m_word, ChosenReplacement())
            ContinueCheck()
        End Sub

        Private Sub suggestionsListBox_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles suggestionsListBox.DoubleClick
            If suggestionsListBox.SelectedItem IsNot Nothing Then changeButton.PerformClick()
        End Sub

        Private Sub changeAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles changeAllButton.Click
            Dim replacement As String = ChosenReplacement()
            m_changeAll(m_word) = replacement
            ReplaceWord(m_wordStart, m_word, replacement)
            ContinueCheck()
        End Sub

        Private Sub ignoreButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ignoreButton.Click
            ContinueCheck()
        End Sub

        Private Sub ignoreAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ignoreAllButton.Click
            m_ignoreAll.Add(m_word)
            ContinueCheck()
        End Sub

        Private Sub addButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles addButton.Click
            m_checkerEngine.AddToUserDictionary(m_word)
            ContinueCheck()
        End Sub

        Private Sub cancelCheckButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cancelCheckButton.Click
            DialogResult = DialogResult.Cancel
        End Sub

#End Region

#Region "Layout"

        ''' <summary>Captions come from Texts, which the program may have changed since the last check.</summary>
        Private Sub ApplyTexts()
            Text = m_texts.DialogTitleText
            notInDictionaryLabel.Text = m_texts.NotInDictionaryLabelText
            suggestionsLabel.Text = m_texts.SuggestionsLabelText
            ignoreButton.Text = m_texts.IgnoreButtonText
            ignoreAllButton.Text = m_texts.IgnoreAllButtonText
            addButton.Text = m_texts.AddButtonText
            changeButton.Text = m_texts.ChangeButtonText
            changeAllButton.Text = m_texts.ChangeAllButtonText
            cancelCheckButton.Text = m_texts.CancelButtonText
        End Sub

        Private Sub InitializeComponent()
            notInDictionaryLabel = New Label()
            queryTextBox = New TextBox()
            suggestionsLabel = New Label()
            suggestionsListBox = New ListBox()
            ignoreButton = NewButton("ignoreButton", 28)
            ignoreAllButton = NewButton("ignoreAllButton", 59)
            addButton = NewButton("addButton", 90)
            changeButton = NewButton("changeButton", 131)
            changeAllButton = NewButton("changeAllButton", 162)
            cancelCheckButton = NewButton("cancelButton", 203)
            SuspendLayout()

            notInDictionaryLabel.Name = "notInDictionaryLabel"
            notInDictionaryLabel.AutoSize = True
            notInDictionaryLabel.Location = New Point(12, 10)

            queryTextBox.Name = "queryTextBox"
            queryTextBox.Location = New Point(12, 30)
            queryTextBox.Size = New Size(266, 20)
            queryTextBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

            suggestionsLabel.Name = "suggestionsLabel"
            suggestionsLabel.AutoSize = True
            suggestionsLabel.Location = New Point(12, 60)

            suggestionsListBox.Name = "suggestionsListBox"
            suggestionsListBox.Location = New Point(12, 80)
            suggestionsListBox.Size = New Size(266, 150)
            suggestionsListBox.IntegralHeight = False
            suggestionsListBox.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

            AcceptButton = changeButton
            CancelButton = cancelCheckButton
            ClientSize = New Size(400, 245)
            MinimumSize = New Size(360, 260)
            MaximizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            Controls.AddRange(New Control() {notInDictionaryLabel, queryTextBox, suggestionsLabel, suggestionsListBox, _
                ignoreButton, ignoreAllButton, addButton, changeButton, changeAllButton, cancelCheckButton})
            ApplyTexts()
            ResumeLayout(False)
            PerformLayout()
        End Sub

        Private Function NewButton(ByVal name As String, ByVal top As Integer) As Button
            Dim button As New Button()
            button.Name = name
            button.Location = New Point(290, top)
            button.Size = New Size(98, 25)
            button.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            Return button
        End Function

#End Region

    End Class

End Namespace
