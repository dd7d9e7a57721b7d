' Builds a number of random rewrites ("spins") of SpinText, shows each on its own tab, and fills a
' square grid with pairwise similarity percentages. The Generate handler owns m_spins: it rebuilds
' the list, the tabs and the grid together, so tab k, grid row k and grid column k all refer to
' m_spins(k - 1). The cell click and copy handlers only read what Generate produced, so SpinText
' must be set and Generate run first.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools

Public Class GenerateAndCompare

    ''' <summary>
    ''' Generated texts in tab order; index 0 is tab "1" and grid row and column 1.
    ''' </summary>
    Private m_spins As ArrayList
    Private m_text As String

    Public Property SpinText() As String
        Get
            Return m_text
        End Get
        Set(ByVal value As String)
            m_text = value
        End Set
    End Property

    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Dim htComparedSpins As New Hashtable
        Dim intSpins As Integer
        If IsNumeric(txtSpinCount.Text) Then
            'Generate Spins
            tabSpins.TabPages.Clear()
            m_spins = New ArrayList
            intSpins = CInt(txtSpinCount.Text)
            For i As Integer = 1 To intSpins
                Dim page As New Syncfusion.Windows.Forms.Tools.TabPageAdv
                page.Name = "tab" & i.ToString
                page.Text = i.ToString
                Dim rtbSpin As New RichTextBox
                rtbSpin.Dock = DockStyle.Fill
                m_spins.Add(SpinFunctions.randomSpin(m_text))
                rtbSpin.Text = m_spins(m_spins.Count - 1)
                rtbSpin.Font = New Font(tabSpins.Font.FontFamily, 11)

                page.Controls.Add(rtbSpin)
                tabSpins.TabPages.Add(page)
                ' Pumps messages so the form stays responsive while many tabs are created.
                Application.DoEvents()
            Next
            tabSpins.SelectedIndex = 0

            'Show similiarity options
            gridSpins.RowCount = intSpins
            gridSpins.ColCount = intSpins
            ' Row 0 serves as the header, labelling each column with its spin number.
            For j As Integer = 0 To intSpins
                gridSpins(0, j).Text = j.ToString()
            Next
            'Compare Spins and Display Results
            For i As Integer = 1 To intSpins
                For j As Integer = 1 To intSpins
                    If i <> j Then
                        ' Each pair is compared only once. For example, cell (1,2) stores key
                        ' "0:1"; when (2,1) is reached later, it reuses that text instead of
                        ' calling textComparePer again.
                        If htComparedSpins.Contains((j - 1).ToString & ":" & (i - 1).ToString) Then
                            gridSpins(i, j).Text = htComparedSpins((j - 1).ToString & ":" & (i - 1).ToString)
                        Else
                            gridSpins(i, j).Text = SpinFunctions.textComparePer(m_spins(i - 1), m_spins(j - 1)) & "%"
                            htComparedSpins.Add((i - 1).ToString & ":" & (j - 1).ToString, gridSpins(i, j).Text)
                        End If
                    Else
                        ' A spin is not compared with itself.
                        gridSpins(i, j).Text = "-"
                    End If
                Next

            Next
        Else
            MessageBox.Show("Please enter a numeric value in the text field.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub gridSpins_CellClick(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridSpins.CellClick
        Dim frmCompare As New CompareSpins
        ' Header cells and diagonal cells have no pair to open.
        If e.RowIndex > 0 AndAlso e.ColIndex > 0 AndAlso e.RowIndex <> e.ColIndex Then
            frmCompare.Text1 = m_spins(e.RowIndex - 1)
            frmCompare.Text2 = m_spins(e.ColIndex - 1)
            frmCompare.CompareTexts(False)
            frmCompare.ShowDialog(Me)
        End If
        frmCompare.Dispose()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        If tabSpins.SelectedTab IsNot Nothing Then
            ' Relies on Generate having placed the RichTextBox as the tab's only control.
            Dim rch As RichTextBox = tabSpins.SelectedTab.Controls(0)
            ' Clipboard.SetText rejects an empty string, so an empty spin clears the clipboard
            ' instead.
            If rch.Text = "" Then Clipboard.Clear() Else Clipboard.SetText(rch.Text)
            status.Text = "Article copied to clipboard."
        End If

    End Sub
End Class
