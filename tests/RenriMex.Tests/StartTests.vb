<Collection("Program")>
Public Class StartTests

    Public Sub New()
        TestHost.BehindLogin()
    End Sub

    <Fact>
    Public Sub FirstStartOpensABlankArticleAndLoadsTheSynonymsDatabase()
        OnUI(Sub()
                 Assert.True(AllAnswered())
                 Assert.Equal(1, MainWindow.tabArticles.TabPages.Count)
                 Assert.False(RenriMex.GlobalCode.CurrentOpenSpinDocument().isNull)
                 Assert.Equal("2023-01-25", RenriMex.GlobalCode.g_settings("syns_db_date"))
                 Assert.Contains("fast", CStr(RenriMex.GlobalCode.g_synonyms("quick")).Split("|"c))
             End Sub)
    End Sub

End Class
