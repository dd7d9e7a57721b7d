''' <summary>
''' Shows this version's changes, read-only, from changelog.txt beside the program.
''' </summary>
Public Class ChangeLog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A read-only TextBox is drawn grey by default; the Window colour keeps it looking like a
    ''' page.
    ''' </summary>
    Friend txtChanges As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .BackColor = SystemColors.Window}
    Private WithEvents btnClose As New Button With {.Text = "Close", .Dock = DockStyle.Bottom, .Height = 28}

    Public Sub New()
        Me.Text = "Change Log"
        Me.ClientSize = New Size(520, 380)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.Controls.Add(txtChanges)
        Me.Controls.Add(btnClose)
        ' Esc closes the window through the Close button.
        Me.CancelButton = btnClose
        ' The file is read each time the window is made. Its lines are joined again with CRLF
        ' because a multiline TextBox breaks lines only there.
        txtChanges.Text = "RenriMex " & g_version & vbCrLf & vbCrLf & String.Join(vbCrLf, IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "changelog.txt")))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
