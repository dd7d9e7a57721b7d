''' <summary>
''' Modal dialog that edits a GenerateOptionsStruct: the caller sets Options, shows the form, and on
''' DialogResult.OK reads Options back. Load copies the struct into the controls, and the Generate
''' button validates the count, copies the controls back into the struct and persists every value
''' with SaveSetting. Calling MergeData before showing switches the dialog to per-record merge mode.
''' In that mode the count is not loaded from Options, is saved under its own key, and skips the
''' 1000 limit enforced while typing.
''' </summary>
Public Class GenerateOptions
	Inherits Syncfusion.Windows.Forms.Tools.RibbonForm

    Public Structure GenerateOptionsStruct
        Public Count As Integer
        Public Prefix As String
        Public SingleTextFile As Boolean
        Public SeperatorText As String
        Public NthSynonym As Boolean
    End Structure

    Public Property Options() As GenerateOptionsStruct
        Get
            Return m_options
        End Get
        Set(value As GenerateOptionsStruct)
            m_options = value
        End Set
    End Property

    Public m_merging As Boolean = False

    Private m_options As GenerateOptionsStruct

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub BtnCancelClick(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Sub BtnGenerateClick(sender As Object, e As EventArgs) Handles btnGenerate.Click
        ' IsNumeric accepts fractional text, and CInt below rounds it, so "2.5" becomes 2. The
        ' magnitude check keeps CInt from overflowing.
        If Not IsNumeric(txtCount.Text) OrElse Math.Abs(CDbl(txtCount.Text)) > Integer.MaxValue Then
            MessageBox.Show("Invalid value.", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCount.Focus()
            Return
        End If
        m_options.Count = CInt(txtCount.Text)
        m_options.Prefix = txtPrefix.Text
        m_options.SingleTextFile = chkSingleFile.Checked
        m_options.SeperatorText = txtSepText.Text
        m_options.NthSynonym = chkIndexSpin.Checked
        ' Separate keys keep the merge count and the normal count from overwriting each other
        ' between sessions.
        If m_merging = False Then
            SaveSetting("RenriMex", "Settings", "generatecount", txtCount.Text)
        Else
            SaveSetting("RenriMex", "Settings", "generatemergecount", txtCount.Text)
        End If
        SaveSetting("RenriMex", "Settings", "generateprefix", txtPrefix.Text)
        ' Booleans are stored as their text "True" or "False".
        SaveSetting("RenriMex", "Settings", "generatesinglefile", chkSingleFile.Checked.ToString)
        SaveSetting("RenriMex", "Settings", "generateseptext", txtSepText.Text)
        SaveSetting("RenriMex", "Settings", "generateindexspin", chkIndexSpin.Checked.ToString)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Sub TxtCountTextChanged(sender As Object, e As EventArgs) Handles txtCount.TextChanged
        ' Empty text is not numeric, so clearing the box raises the error immediately.
        If m_merging = False Then
            If Not IsNumeric(txtCount.Text) Then
                MessageBox.Show("Invalid value.", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCount.Focus()
            ElseIf CDbl(txtCount.Text) > 1000 Then
                MessageBox.Show("Invalid value.", "Invalid Value", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Resetting to "0" fires this handler again, and "0" passes both checks.
                txtCount.Text = "0"
                txtCount.Focus()
            End If
        End If
    End Sub

    Sub GenerateOptionsLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        If m_merging = False Then
            ' In merge mode this keeps the count MergeData already wrote, provided MergeData ran
            ' before the form loaded.
            txtCount.Text = m_options.Count.ToString
        End If
        txtPrefix.Text = m_options.Prefix
        chkSingleFile.Checked = m_options.SingleTextFile
        txtSepText.Text = m_options.SeperatorText
        chkIndexSpin.Checked = m_options.NthSynonym
    End Sub

    Public Sub MergeData()
        ' The flag is set first so that assigning txtCount.Text below fires TextChanged without
        ' its 1000 check.
        m_merging = True
        lblCount.Text = "# of Articles to Spin per Record"
        lblCountDetails.Text = "The number of times to spin an article for each record in the data file."
        If Val(txtCount.Text) > 100 Then
            txtCount.Text = 100
        Else
            txtCount.Text = 1
        End If
    End Sub

End Class
