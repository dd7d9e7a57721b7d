' What the tests share: the stand-in server, reached through the proxy setting http_proxy as the
' programs reach it, and one UI thread on which the programs' windows live.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test class belongs to this collection: the server and the UI thread start once and the
''' server stops after the last test.
''' </summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

Public Class ProgramFixture
    Implements IDisposable

    Public Sub New()
        TestHost.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not TestHost.Server.HasExited Then TestHost.Server.Kill()
        TestHost.Server.WaitForExit()
        Directory.Delete(TestHost.ServerData, True)
    End Sub
End Class

Public Module TestHost

    ''' <summary>The stand-in server's data folder.</summary>
    Public ServerData As String
    Public ServerPort As Integer
    Public Server As Process

    ''' <summary>The main window once BehindLogin has started it; use it on the UI thread only.</summary>
    Public MainWindow As RenriMex.MainForm

    Private m_ui As Control
    Private m_uiFailure As Exception
    Private m_expected As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

    ''' <summary>
    ''' Starts the server and the UI thread once for the whole test run.
    ''' </summary>
    Public Sub Start()
        If m_ui IsNot Nothing Then Exit Sub
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        ServerPort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        ServerData = Path.Combine(Path.GetTempPath(), "renrimex-tests-" & Process.GetCurrentProcess.Id)
        Directory.CreateDirectory(ServerData)
        ' Each run keeps the program's data folder (LocalUserAppDataPath) in a folder of its own.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(ServerData, "appdata"))
        ' Mono's file dialogs open on the desktop folder, which a clean machine may lack.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Directory.CreateDirectory(Path.Combine(ServerData, "desktop")).FullName)
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(here, "StandInServer.exe") & """ " & ServerPort & " ""exe=" & Path.Combine(here, "RenriMex.exe") & """ ""data=" & ServerData & """") With {.UseShellExecute = False})
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & ServerPort)
        For i As Integer = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", ServerPort)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next

        Dim ready As New Threading.ManualResetEvent(False)
        Dim ui As New Threading.Thread(
            Sub()
                m_ui = New Control()
                ' Unhandled there, Mono's Windows Forms closes every window; the test that caused it fails instead.
                AddHandler Application.ThreadException, Sub(o, a) m_uiFailure = a.Exception
                m_ui.CreateControl()
                Dim watch As New Timer With {.Interval = 100}
                AddHandler watch.Tick, AddressOf AnswerExpected
                watch.Start()
                ready.Set()
                Application.Run()
            End Sub)
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>
    ''' Starts the program as it is behind the login, on a first start (the run's data folder is empty): login is
    ''' a subscription check that the stand-in refuses, so the test sets g_uniq and calls
    ''' LoadGlobalSettings itself, as a successful login does, then shows the main window and closes
    ''' the login dialog its start opens. Waits until the synonyms database has been downloaded.
    ''' </summary>
    Public Sub BehindLogin()
        If MainWindow IsNot Nothing Then Exit Sub
        OnUI(Sub()
                 RenriMex.GlobalCode.g_uniq = "test-token"
                 MainWindow = RenriMex.My.MyProject.Forms.MainForm
                 RenriMex.GlobalCode.LoadGlobalSettings(MainWindow.status)
                 Expect(Function(f) TypeOf f Is RenriMex.Login, Sub(f) f.Close())
                 Answer("Synonyms Db", "OK")
                 MainWindow.Show()
                 ' The database comes on a thread of its own that shows a window of its own; two threads
                 ' drawing at once can crash Mono's X11 client, so this thread waits without drawing.
                 Dim waited As Integer = 0
                 While CStr(RenriMex.GlobalCode.g_settings("syns_db_date")) = "" AndAlso waited < 600
                     Threading.Thread.Sleep(100)
                     waited += 1
                 End While
             End Sub)
        ' The database thread saves the settings on the UI thread last.
        OnUI(Sub() Application.DoEvents())
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread and rethrows what it throws.
    ''' </summary>
    Public Sub OnUI(ByVal action As Action)
        Dim failure As Exception = Nothing
        m_ui.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure Is Nothing Then failure = Threading.Interlocked.Exchange(m_uiFailure, Nothing)
        If failure IsNot Nothing Then Throw New Exception(failure.ToString, failure)
    End Sub

    ''' <summary>
    ''' When the next window that matches is shown (a dialog the code under test opens), the answer
    ''' runs on it. Expectations are answered in the order they were made.
    ''' </summary>
    Public Sub Expect(ByVal match As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        SyncLock m_expected
            m_expected.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, answer))
        End SyncLock
    End Sub

    ''' <summary>
    ''' Answers the next window with this title by clicking the button with this caption.
    ''' </summary>
    Public Sub Answer(ByVal title As String, ByVal button As String)
        Expect(Function(f) f.Text = title, Sub(f) Click(f, button))
    End Sub

    ''' <summary>
    ''' True once every expected window has been answered.
    ''' </summary>
    Public Function AllAnswered() As Boolean
        SyncLock m_expected
            Dim done As Boolean = m_expected.Count = 0
            m_expected.Clear()
            Return done
        End SyncLock
    End Function

    Private Sub AnswerExpected(ByVal sender As Object, ByVal e As EventArgs)
        Dim expected As KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))
        SyncLock m_expected
            If m_expected.Count = 0 Then Exit Sub
            expected = m_expected(0)
        End SyncLock
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Visible AndAlso expected.Key(f) Then
                SyncLock m_expected
                    m_expected.RemoveAt(0)
                End SyncLock
                expected.Value.Invoke(f)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicks the button of the window whose caption (without its access-key ampersand) is given.
    ''' </summary>
    Public Sub Click(ByVal window As Control, ByVal caption As String)
        Dim found As Button = FindControls(Of Button)(window).FirstOrDefault(Function(b) b.Text.Replace("&", "") = caption)
        If found Is Nothing Then Throw New InvalidOperationException("No button " & caption & " on " & window.Text)
        found.PerformClick()
    End Sub

    Public Function FindControls(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim result As New List(Of T)
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then result.Add(CType(child, T))
            result.AddRange(FindControls(Of T)(child))
        Next
        Return result
    End Function

End Module
