' Represents one paragraph of a spinning document, holding a list of rewrites per sentence and
' locking the paragraph text once rewrites exist. A SuperSpinSentences dialog builds or edits
' those rewrites. The container is told about deletes, unsaved changes and save requests through
' events, since this class does none of that itself. Rewrites assigned from outside do not lock
' the text until SetAsSpun is called.
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel
Imports HtmlHelper

Public Class SuperSpinnerParagraph
    ''' <summary>
    ''' Holds one ArrayList per sentence, each listing that sentence's rewrites; Nothing means the
    ''' paragraph is unspun and its text editable.
    ''' </summary>
    Private m_rewrites As System.Collections.ArrayList
    Public Property Rewrites() As ArrayList
        Get
            Return m_rewrites
        End Get
        Set(ByVal value As ArrayList)
            m_rewrites = value
        End Set
    End Property

    Private m_spellCheck As Boolean
    Public Property SpellCheck() As Boolean
        Get
            Return m_spellCheck
        End Get
        Set(ByVal Value As Boolean)
            m_spellCheck = Value
            ' The change applies at once, so assigning the same value again re-attaches or
            ' re-detaches the checker.
            ToggleSpellCheck()
        End Set
    End Property

    Friend Event DeleteParagraph(ByRef sender As SuperSpinnerParagraph)
    Friend Event MarkUnsaved(ByRef sender As SuperSpinnerParagraph)
    Friend Event RequestSave(ByRef sender As SuperSpinnerParagraph)

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        RaiseEvent DeleteParagraph(Me)
    End Sub

    Private Sub btnSpinSentences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpinSentences.Click
        Dim spinRewrites As New SuperSpinSentences
        ' With no rewrites yet the dialog splits the current text; otherwise it reopens the
        ' existing rewrites so earlier work is kept.
        If m_rewrites Is Nothing Then
            spinRewrites.LoadParagraph(Me.spinDoc.artf.Text)
        Else
            spinRewrites.LoadSentences(m_rewrites)
        End If

        ' Forwards save requests from inside the open dialog to the container; the handler is
        ' removed before disposal so the dialog keeps no reference back here.
        AddHandler spinRewrites.RequestSave, AddressOf DoRequestSave

        If spinRewrites.ShowDialog(Me) = DialogResult.OK Then
            m_rewrites = spinRewrites.Rewrites
            SetAsSpun()
            RaiseEvent MarkUnsaved(Me)
        End If
        RemoveHandler spinRewrites.RequestSave, AddressOf DoRequestSave
        spinRewrites.Dispose()
    End Sub

    Private Sub DoRequestSave()
        RaiseEvent RequestSave(Me)
    End Sub

    Private Sub btnAbandonSpins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbandonSpins.Click
        ' Only acts when rewrites exist and the user picks Yes; No and Cancel leave everything
        ' unchanged.
        If Not m_rewrites Is Nothing AndAlso MessageBox.Show("Are you sure you want to abandon all of the rewritten sentences in this paragraph so you can modify the paragraph text? THIS CANNOT BE UNDONE!", "Abandon Spun Sentences", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            m_rewrites = Nothing
            Me.spinDoc.artf.ReadOnly = False
            Me.spinDoc.artf.Enabled = True
            Me.lblSpunSentences.Visible = False
        End If
    End Sub

    Friend Sub SetAsSpun()
        Dim rewriteCount As Integer = 0
        Dim thisSenRewrites As ArrayList
        ' m_rewrites must not be Nothing and each element must be an ArrayList; three sentences
        ' with 2, 0 and 4 rewrites give "6 rewrites".
        For Each thisSenRewrites In m_rewrites
            rewriteCount += thisSenRewrites.Count
        Next
        Me.spinDoc.artf.ReadOnly = True
        Me.spinDoc.artf.Enabled = False
        lblSpunSentences.Text = "Sentences Are Spun (" & rewriteCount.ToString.Trim & " rewrites)"
        Me.lblSpunSentences.Visible = True
    End Sub

    Private Sub btnSpinHotKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpinHotKey.Click
        ' The hot key runs the same dialog flow as the spin button.
        Me.btnSpinSentences_Click(sender, e)
    End Sub

    Private Sub btnIDSyns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIDSyns.Click
        Me.spinDoc.IdentifySynonyms()
    End Sub

    Private Sub ToggleSpellCheck()
        If m_spellCheck Then
            Me.rapidSpellAsYouType.RapidSpellChecker.TextBoundary = New CustomParser
            ' The user dictionary is kept per user under the local application data folder.
            Me.rapidSpellAsYouType.UserDictionaryFile = Application.LocalUserAppDataPath & "\UserDictionary.dict"
            Me.rapidSpellAsYouType.TextBoxBase = Me.spinDoc.artf
        Else
            ' Detaching the text box stops as-you-type checking.
            Me.rapidSpellAsYouType.TextBoxBase = Nothing
        End If
    End Sub
End Class
