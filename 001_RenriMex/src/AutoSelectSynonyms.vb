' Edits an AutoSelectOptions value in a dialog. The constructor stores the caller's options, the
' Load handler copies them into the controls, and the auto-select button reads the controls back
' into that stored copy, saves several of them with SaveSetting and closes with DialogResult.OK.
' Cancel closes with DialogResult.Cancel and leaves the stored options as they were passed in.
' Options exposes the resulting copy, and the two link labels only show explanatory message boxes.
Imports System.Windows.Forms

Public Partial Class AutoSelectSynonyms
    Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    ''' <summary>
    ''' As a structure it is copied on assignment, so the dialog edits its own copy. Quality is
    ''' neither read nor written here.
    ''' </summary>
    Public Structure AutoSelectOptions
        Dim Quality As String
        Dim ReplaceType As String
        Dim MaxSyns As Integer
        Dim Frequency As Integer
        Dim InSpin As Boolean
        Dim CloudThesaurus As Boolean
        Dim RewriteSentences As Boolean
    End Structure

    Private m_options As AutoSelectOptions
    Public Property Options() As AutoSelectOptions
        Get
            Return m_options
        End Get
        Set(ByVal value As AutoSelectOptions)
            m_options = value
        End Set
    End Property

    Public Sub New(ByVal options As AutoSelectOptions)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_options = options

    End Sub

    Public Sub AutoSelectSynonymsLoad(sender As Object, e As EventArgs) Handles Me.Load

        ' "Phrases Only" maps to item 0 and "Words And Phrases" to item 1. Any other text leaves
        ' the combo's selection unchanged.
        Select Case m_options.ReplaceType
            Case "Words And Phrases"
                cboAutoType.SelectedIndex = 1
            Case "Phrases Only"
                cboAutoType.SelectedIndex = 0
        End Select

        ' Frequency is used directly as an item index, so it must be -1 or within the combo's item
        ' range, or this assignment throws.
        cboFrequency.SelectedIndex = m_options.Frequency

        chkInSpin.Checked = m_options.InSpin

        chkCloudThesaurus.Checked = m_options.CloudThesaurus


        chkRewriteSentences.Checked = m_options.RewriteSentences


        txtMaxSyns.Text = m_options.MaxSyns.ToString

    End Sub

    Public Sub BtnCancelClick(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Public Sub BtnAutoSelectClick(sender As Object, e As System.EventArgs) Handles btnAutoSelect.Click
        ' Non-numeric text falls back to 1 without saving, so the stored setting keeps its
        ' previous value. IsNumeric accepts "2.6", and CInt then rounds it to 3.
        If IsNumeric(txtMaxSyns.Text) Then
            m_options.MaxSyns = CInt(txtMaxSyns.Text)
            SaveSetting("RenriMex", "Settings", "autosynscount", CInt(txtMaxSyns.Text).ToString)
        Else
            m_options.MaxSyns = 1
        End If

        ' The combo's displayed text is stored, which is the form the Load handler matches
        ' against.
        m_options.ReplaceType = cboAutoType.Text
        SaveSetting("RenriMex", "Settings", "autosynstype", cboAutoType.Text)

        ' With nothing selected, frequency 0 is both stored and saved.
        If cboFrequency.SelectedIndex > -1 Then
            m_options.Frequency = cboFrequency.SelectedIndex
            SaveSetting("RenriMex", "Settings", "autosynsfreq", CStr(cboFrequency.SelectedIndex))
        Else
            m_options.Frequency = 0
            SaveSetting("RenriMex", "Settings", "autosynsfreq", CStr(0))
        End If

        SaveSetting("RenriMex", "Settings", "CloudThesaurus", CStr(chkCloudThesaurus.Checked))
        m_options.CloudThesaurus = chkCloudThesaurus.Checked

        ' These two options change only in memory and are not saved with SaveSetting.
        m_options.InSpin = chkInSpin.Checked
        m_options.RewriteSentences = chkRewriteSentences.Checked

        ' This result is what tells a ShowDialog caller that the edited options were accepted.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lnkCloudThesaurus_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCloudThesaurus.LinkClicked
        MessageBox.Show("The Best Quality Cloud Thesaurus is a huge database of highly scrubbed, high quality synonyms for tens of thousands of English words and phrases. To get the very best quality auto-spinning possible, we recommend you use this thesaurus. It takes longer to process and won't provide quite as many synonyms, but the quality is typically much higher.", "Cloud Thesaurus", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub lnkRewriteSentences_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRewriteSentences.LinkClicked
        MessageBox.Show("If you would like to have RenriMex rewrite/restructure the sentences in your article before making auto-synonym seletions, check this box." & vbCrLf & vbCrLf & "NOTICE: You must have the [Auto-select inside spn text] option checked in order for the words inside the rewritten sentences to be spun.", "Rewrite Sentences", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
