''' <summary>
''' Dialog whose Cancel and Save buttons set the matching DialogResult and hide the form, so the
''' caller reads the choice.
''' </summary>
Public Class SuperSpinSentencesModify

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Hiding rather than closing keeps the form instance usable by the caller afterwards.
        Me.Hide()
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

End Class
