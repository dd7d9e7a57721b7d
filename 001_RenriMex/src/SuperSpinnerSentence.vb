''' <summary>
''' A sentence editor control that reports deletion and unsaved state to its owner through events
''' and passes synonym identification to spinDoc. Setting SpellCheck stores the flag and at once
''' attaches or detaches the as-you-type checker on spinDoc.artf.
''' </summary>
Public Class SuperSpinnerSentence
    ' *** Class Variables ***
    Private m_spellCheck As Boolean

    ' *** Events ***
    Event DeleteSentence(ByRef sender As SuperSpinnerSentence)
    Event MarkUnsaved(ByRef sender As SuperSpinnerSentence)

    ' *** Properties ***
    Public Property SpellCheck() As Boolean
        Get
            Return m_spellCheck
        End Get
        Set(ByVal value As Boolean)
            m_spellCheck = value
            ' ToggleSpellCheck reads m_spellCheck, so it must run after the assignment above.
            ToggleSpellCheck()
        End Set
    End Property

    ' *** Event Handlers ***
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        RaiseEvent DeleteSentence(Me)
    End Sub

    Private Sub SuperSpinnerSentence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Every load of the control raises MarkUnsaved, so showing a sentence counts as an unsaved
        ' change.
        RaiseEvent MarkUnsaved(Me)
    End Sub

    Private Sub btnIDSyns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIDSyns.Click
        spinDoc.IdentifySynonyms()
    End Sub

    ' *** Helper Methods ***
    Private Sub ToggleSpellCheck()
        If m_spellCheck Then
            rapidSpellAsYouType.RapidSpellChecker.TextBoundary = New CustomParser
            rapidSpellAsYouType.UserDictionaryFile = Application.LocalUserAppDataPath & "\UserDictionary.dict"
            rapidSpellAsYouType.TextBoxBase = spinDoc.artf
        Else
            ' Clearing TextBoxBase detaches the checker, and the parser and dictionary path set
            ' earlier are left unchanged.
            rapidSpellAsYouType.TextBoxBase = Nothing
        End If
    End Sub
End Class
