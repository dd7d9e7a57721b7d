''' <summary>
''' OK and Cancel each set the matching DialogResult and then close the form, so a caller using
''' ShowDialog can tell which button ended the dialog.
''' </summary>
Public Class ProtectedTermsBulkAdd


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


End Class
