' Stand-in for Keyoti RapidSpell (not served by any registry): SpellCheckerEngine, the checker
' behind the dialog and the as-you-type component. Words are checked and suggestions found by the
' WeCantSpell.Hunspell package with Debian's hunspell-en-us dictionary; words found in the user
' dictionary file (one word a line) are accepted too.

Namespace Keyoti.RapidSpell

    Public Class SpellCheckerEngine

        Private Const DefaultDictionaryFile As String = "/usr/share/hunspell/en_US.dic"
        Private Const DefaultAffixFile As String = "/usr/share/hunspell/en_US.aff"

        ' Dictionaries already read, by .dic path, shared by every engine.
        Private Shared ReadOnly s_wordLists As New Dictionary(Of String, WordList)

        Private m_wordList As WordList
        Private m_userWords As New HashSet(Of String)
        Private m_userDictionaryFile As String

        Public Sub New()
            TextBoundary = New FrameWorkSpecific.AdvancedTextBoundary()
        End Sub

        ''' <summary>Finds the words of a text: the dialog checks the words it returns.</summary>
        Public Property TextBoundary As FrameWorkSpecific.AdvancedTextBoundary

        ''' <summary>
        ''' Makes the engine ready for a check: reads the main dictionary (dictFilePath, or the
        ''' en_US one when it is empty) and the words of the user dictionary file.
        ''' </summary>
        Friend Sub Prepare(ByVal dictFilePath As String, ByVal userDictionaryFile As String)
            Dim dicFile As String = DefaultDictionaryFile

            If Not String.IsNullOrEmpty(dictFilePath) Then dicFile = dictFilePath
            If Not s_wordLists.TryGetValue(dicFile, m_wordList) Then
                ' Another .dic uses the .aff beside it, or the en_US one when there is none.
                Dim affFile As String = Path.ChangeExtension(dicFile, ".aff")
                If Not File.Exists(affFile) Then affFile = DefaultAffixFile
                m_wordList = WordList.CreateFromFiles(dicFile, affFile)
                s_wordLists(dicFile) = m_wordList
            End If

            m_userDictionaryFile = userDictionaryFile
            m_userWords.Clear()
            If Not String.IsNullOrEmpty(userDictionaryFile) AndAlso File.Exists(userDictionaryFile) Then
                For Each line As String In File.ReadAllLines(userDictionaryFile)
                    If line.Trim() <> "" Then m_userWords.Add(line.Trim())
                Next
            End If
        End Sub

        ''' <summary>
        ''' True when the word is in the main dictionary or in the user dictionary. As in the main
        ''' dictionary, a user word written in lower case is accepted capitalized too, not the reverse.
        ''' </summary>
        Friend Function IsCorrect(ByVal word As String) As Boolean
            Return m_userWords.Contains(word) OrElse m_userWords.Contains(word.ToLower()) OrElse m_wordList.Check(word)
        End Function

        Friend Function Suggest(ByVal word As String) As List(Of String)
            Return m_wordList.Suggest(word).ToList()
        End Function

        ''' <summary>Accepts the word from now on and appends it to the user dictionary file.</summary>
        Friend Sub AddToUserDictionary(ByVal word As String)
            m_userWords.Add(word)
            If String.IsNullOrEmpty(m_userDictionaryFile) Then Exit Sub

            Dim folder As String = Path.GetDirectoryName(m_userDictionaryFile)
            If folder <> "" AndAlso Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
            ' A last line without its line break gets one first, so the word stands on a line of its own.
            Dim text As String = word & Environment.NewLine
            If File.Exists(m_userDictionaryFile) Then
                Dim existing As String = File.ReadAllText(m_userDictionaryFile)
                If existing <> "" AndAlso Not existing.EndsWith(vbLf) Then text = Environment.NewLine & text
            End If
            File.AppendAllText(m_userDictionaryFile, text)
        End Sub

    End Class

End Namespace
