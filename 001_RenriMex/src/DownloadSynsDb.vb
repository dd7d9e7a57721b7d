''' <summary>
''' Downloads the English synonyms database into tbssf.dat, showing its progress.
''' </summary>
Public Class DownloadSynsDb
    Inherits System.Windows.Forms.Form

    Public Sub DownloadSyns()
        Throw New NotImplementedException()
    End Sub

End Class
