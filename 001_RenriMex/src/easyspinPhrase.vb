' Phrase tile holding one word list per column in tableEasySpin (kept in Terms for GetSpin) plus a
' spanning whole-phrase list.
Partial Public Class EasySpinPhrase
  Public Terms As New ArrayList

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

  Public Sub LstSynsMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Dim ctl As Object
    Dim theterm As String = ""
    Dim parentMain As MainForm

    parentMain = Me.ParentForm

    For Each ctl In tableEasySpin.Controls
      If TypeOf ctl Is EasySpinTerm Then
        theterm &= CType(ctl, EasySpinTerm).lblTerm.Text & " "
      End If
    Next
    ' A right-click prompts for a new whole-phrase alternative, shown with the words joined by
    ' spaces. Any non-empty trimmed entry is added and selected. Focus then returns to the current
    ' document's artf.
    If e.Button = Windows.Forms.MouseButtons.Right Then
      Dim response As String

      response = InputBox("Enter Synonym To Add For """ & theterm.Trim & """", "Add Synonym")
      If response.Trim.Length > 0 Then
        lstSyns.Items.Add(response.Trim)
        lstSyns.SelectedIndices.Add(lstSyns.Items.Count - 1)
      End If
      GlobalCode.g_currentSpinDocument.artf.Focus()
    End If

  End Sub


End Class
