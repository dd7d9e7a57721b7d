''' <summary>
''' Checks the updater's HTTP helpers against the server the tests answer for vendor.example: a
''' binary download gives the bytes of the RenriMex.exe beside the tests, a failed download gives
''' Nothing, and Send raises the server's error text as an exception message.
''' </summary>
<Collection("Program")>
Public Class UpdaterTests

    <Fact>
    Public Sub DownloadGivesTheServedProgram()
        Dim program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RenriMex.exe")
        Dim served As Byte() = Nothing
        OnUI(Sub() served = New RenriMexUpdater.MainForm().GetURLDataBin("http://vendor.example/", "action=app_download_exe"))
        Assert.Equal(File.ReadAllBytes(program), served)
    End Sub

    <Fact>
    Public Sub DownloadOfAFailedRequestIsNothing()
        OnUI(Sub() Assert.Null(New RenriMexUpdater.MainForm().GetURLDataBin("http://vendor.example/", "action=app_no_such_action")))
    End Sub

    <Fact>
    Public Sub SendThrowsTheServersTextOnAnErrorReply()
        ' Assert.Throws needs exactly Exception, not a type derived from it.
        Dim failure As Exception = Assert.Throws(Of Exception)(Function() RenriMexUpdater.EasyHttp.Send("http://vendor.example/", "action=app_no_such_action", RenriMexUpdater.EasyHttp.HTTPMethod.HTTP_POST))
        Assert.Equal("Unknown action app_no_such_action on vendor.example", failure.Message)
    End Sub

End Class
