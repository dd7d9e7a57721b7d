' Stand-in for vendor.example, the update service the updater calls. The program it hands out is
' the file named by the setting exe=; its version is that file's own version.
Module Updates

    Function AnswerUpdater(ByVal fields As NameValueCollection) As Object
        Dim exe As String = If(Settings.ContainsKey("exe"), Settings("exe"), "")
        Select Case fields("action")
            Case "app_version_new"
                If Not File.Exists(exe) Then Return "0|0"
                Return Diagnostics.FileVersionInfo.GetVersionInfo(exe).FileVersion & "|0"
            Case "app_download_exe"
                If File.Exists(exe) Then Return File.ReadAllBytes(exe)
        End Select
        Return Nothing
    End Function

End Module
