' Shows a dialog for editing a set of replacement options and persists them. The constructor takes
' the caller's options, and the Load handler copies each field into the matching control. The
' confirm button copies the controls back into the structure, writes most of the fields to the
' per-user settings store, and closes with OK. Cancel closes without touching the structure, so
' the caller should read Options only after an OK result.
Option Explicit On
Option Infer Off

Public Class ReplaceEveryonesFavorites
	Public Structure EveryonesFavoritesOptions
		Public StartLevel As String
		Public EndLevel As String
		Public QualityLevel As Integer
		Public LeaveOriginalWord As Boolean
		Public OnlyTheBestWord As Boolean
		Public MaxSyns As Integer
        Public InSpin As Boolean
	End Structure

	Public Property Options() As EveryonesFavoritesOptions
		Get
			Return m_options
		End Get
		Set(value As EveryonesFavoritesOptions)
			m_options = value
		End Set
	End Property
	''' <summary>
	''' Backing field shared by the Load handler (read) and the confirm handler (write); the
	''' property returns it by value.
	''' </summary>
	Public m_options As EveryonesFavoritesOptions

    Public Sub New(options As EveryonesFavoritesOptions)
        InitializeComponent()
        m_options = options
    End Sub

	Sub BtnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

    Sub BtnSetQualityClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetQuality.Click
		' Maps the four combo entries to levels 1 to 4; any other text leaves the previous
		' QualityLevel in place.
		Select Case cboQuality.Text
			Case "Good"
				m_options.QualityLevel = 1
			Case "Better"
				m_options.QualityLevel = 2
			Case "Best"
				m_options.QualityLevel = 3
			Case "Best->Better->Good"
				m_options.QualityLevel = 4
		End Select

		m_options.LeaveOriginalWord = chkOriginalWord.Checked
		m_options.OnlyTheBestWord = chkReplaceOne.Checked

		m_options.StartLevel = cboSpinStart.Text
		m_options.EndLevel = cboSpinEnd.Text
		' Non-numeric input falls back to 5; numeric text such as "7" converts implicitly to the
		' Integer 7.
		If IsNumeric(txtMaxSyns.Text) Then
			m_options.MaxSyns = txtMaxSyns.Text
		Else
			m_options.MaxSyns = 5
		End If

        m_options.InSpin = chkInSpin.Checked

		' Save settings for next time
		SaveSetting("RenriMex", "Settings", "qualitylevel", m_options.QualityLevel)
		SaveSetting("RenriMex", "Settings", "originalword", m_options.LeaveOriginalWord.ToString)
		SaveSetting("RenriMex", "Settings", "replaceone", m_options.OnlyTheBestWord.ToString)
		SaveSetting("RenriMex", "Settings", "startlevel", m_options.StartLevel)
		SaveSetting("RenriMex", "Settings", "endlevel", m_options.EndLevel)
		SaveSetting("RenriMex", "Settings", "maxsynonyms", m_options.MaxSyns.ToString)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

    Sub ReplaceEveryonesFavoritesLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		' Inverse of the confirm mapping, with levels 1 to 4 selecting entries 0 to 3; 0, the
		' value of an unset structure, also selects the first entry, and other values keep the
		' designer selection.
		Select Case m_options.QualityLevel
			Case 0 ' default
				cboQuality.SelectedIndex = 0
			Case 1
				cboQuality.SelectedIndex = 0
			Case 2
				cboQuality.SelectedIndex = 1
			Case 3
				cboQuality.SelectedIndex = 2
			Case 4
				cboQuality.SelectedIndex = 3
		End Select

		chkOriginalWord.Checked = m_options.LeaveOriginalWord
		chkReplaceOne.Checked = m_options.OnlyTheBestWord
		cboSpinStart.Text = m_options.StartLevel
		cboSpinEnd.Text = m_options.EndLevel
		txtMaxSyns.Text = m_options.MaxSyns
        chkInSpin.Checked = m_options.InSpin
	End Sub
End Class
