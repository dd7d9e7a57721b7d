''' <summary>
''' Exports an article's spin text: shows it and saves it, unchanged, to a text file the user picks.
''' </summary>
Public Class Export
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the window is shown: Load copies it into the box, and Save writes this
    ''' string, not the box's text.
    ''' </summary>
    Public Article As String = ""

    Friend rtfArticle As New RichTextBox With {.ReadOnly = True, .Dock = DockStyle.Fill, .BackColor = SystemColors.Window}
    ''' <summary>
    ''' The RightToLeft flow puts Close, added first, at the right edge and Save to its left.
    ''' </summary>
    Private pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents btnClose As New Button With {.Text = "Close", .Width = 100}
    Private WithEvents btnSave As New Button With {.Text = "Save To File", .Width = 100}
    Private saveExport As New SaveFileDialog With {.Title = "Save Spin", .Filter = "Text File (*.txt)|*.txt"}

    Public Sub New()
        Me.Text = "Export Spin"
        Me.ClientSize = New Size(560, 400)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        pnlButtons.Controls.Add(btnClose)
        pnlButtons.Controls.Add(btnSave)
        ' Added before the bottom panel, the box fills the space the panel leaves.
        Me.Controls.Add(rtfArticle)
        Me.Controls.Add(pnlButtons)
        Me.CancelButton = btnClose
    End Sub

    Private Sub Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rtfArticle.Text = Article
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Cleared so that each save starts without the last file name.
        saveExport.FileName = ""
        If saveExport.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The window closes only after a file is written; cancelling the save dialog keeps it
            ' open.
            IO.File.WriteAllText(saveExport.FileName, Article)
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
