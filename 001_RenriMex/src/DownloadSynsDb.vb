''' <summary>
''' Downloads the English synonyms database into tbssf.dat, showing its progress. It runs on its own
''' thread (MainForm.DownloadSynsDbLaunch), so the settings are saved on the main window's thread.
''' </summary>
Public Class DownloadSynsDb
    Inherits System.Windows.Forms.Form

    Private lblStatus As New Label With {.Text = "Downloading the English synonyms database...", .Dock = DockStyle.Top, .Height = 24}
    Private prgDownload As New ProgressBar With {.Dock = DockStyle.Top}

    Public Sub New()
        Me.Text = "Synonyms Db"
        Me.ClientSize = New Size(360, 56)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.Add(prgDownload)
        Me.Controls.Add(lblStatus)
    End Sub

    ''' <summary>
    ''' Runs top to bottom on the caller's thread; the DoEvents calls keep this window painting
    ''' between reads.
    ''' </summary>
    Public Sub DownloadSyns()
        Dim client As New System.Net.WebClient
        ' Fetched before the download but stored only at the end, so a download that throws leaves
        ' the old date in the settings.
        Dim dbDate As String = client.DownloadString("http://updates.example/?action=app_syns_date&uniq=" & g_uniq)
        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://updates.example/?action=app_syns_download&uniq=" & g_uniq)
        Dim tmpFile As String = Application.LocalUserAppDataPath & "\tbssf.tmp"
        ' The bytes go to tbssf.tmp first, and tbssf.dat is overwritten only after the whole
        ' stream has been read.
        Using response As System.Net.WebResponse = request.GetResponse(), source As IO.Stream = response.GetResponseStream(), target As IO.Stream = IO.File.Create(tmpFile)
            Dim buffer(65535) As Byte
            Dim read As Integer
            Dim total As Long = 0
            Do
                read = source.Read(buffer, 0, buffer.Length)
                target.Write(buffer, 0, read)
                total += read
                ' The percent of the reported length, capped at 100 to fit the bar's default
                ' Maximum: 32768 of 131072 bytes gives 25. Without a reported length the bar does
                ' not move.
                If response.ContentLength > 0 Then prgDownload.Value = CInt(Math.Min(100, total * 100 \ response.ContentLength))
                Application.DoEvents()
            Loop While read > 0
        End Using
        IO.File.Copy(tmpFile, Application.LocalUserAppDataPath & "\tbssf.dat", True)
        IO.File.Delete(tmpFile)

        lblStatus.Text = "Loading the synonyms..."
        Application.DoEvents()
        ' g_synonyms holds the current thesaurus, so the new file is parsed only while the default
        ' one is in use.
        If g_currentThesaurus = "TBS Standard English (default)" Then ParseSynsFile()
        g_settings("syns_db_date") = dbDate
        Dim main As Form = Application.OpenForms("MainForm")
        ' SaveSettings reads the main window's controls, so it runs through Invoke. With no main
        ' window open, the date stays in g_settings but is not written.
        If main IsNot Nothing Then main.Invoke(New MethodInvoker(AddressOf SaveSettings))
    End Sub

End Class
