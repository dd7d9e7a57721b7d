Partial Public Class SynonymCleanup
	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
	End Sub
	
    Public Sub SynonymCleanupLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        ' g_uniq is appended to the query, and the page is requested again on every
        ' load.
        web.Navigate("http://synonyms.example/?action=app_syncleanup&uniq=" & g_uniq)
    End Sub

    Public Sub BtnCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
