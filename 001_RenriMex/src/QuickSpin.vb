''' <summary>
''' Runs a document's text through Google Translate twice in the browser wb, storing the final
''' result in osd.spinTab.spinDoc.artf.Text. DoQuickSpin navigates and calls WaitForWeb with timeout
''' 0, which pumps messages without limit until the page reports Complete. It fills the source
''' field, submits, and polls result_box every 10 ms until it has text or 30 seconds pass, returning
''' False on timeout. It then clicks the toolbar DIV labelled English, clears result_box, submits
''' the first translation and waits again under the same limit. True comes back only once the second
''' result is stored; a missing source element leaves the text unchanged and returns False.
''' </summary>
Public Class QuickSpin
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Friend Function DoQuickSpin(ByRef osd As OpenSpinDocument) As Boolean
        Dim isDone As Boolean = False
        Const resultTimeoutSeconds As Integer = 30
        wb.Navigate("http://translate.google.com/")
        WaitForWeb(wb, 0)
        If wb.Document.GetElementById("source") IsNot Nothing Then
            wb.Document.GetElementById("source").SetAttribute("value", osd.spinTab.spinDoc.artf.Text)
            wb.Document.GetElementById("gt-submit").InvokeMember("click")
            Application.DoEvents()

            ' Pumps messages until the first translation fills the result box or the wait runs out.
            Dim waitTimer As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
            While wb.Document.GetElementById("result_box").InnerText = ""
                Application.DoEvents()
                If waitTimer.Elapsed.TotalSeconds > resultTimeoutSeconds Then Return False
                Threading.Thread.Sleep(10)
            End While
            Dim origText As String = wb.Document.GetElementById("result_box").InnerText
            Application.DoEvents()
            For Each e As HtmlElement In wb.Document.GetElementsByTagName("DIV")
                If e.GetAttribute("className") = "goog-inline-block goog-toolbar-button-inner-box" AndAlso e.InnerText = "English" Then
                    e.InvokeMember("click")
                    Application.DoEvents()
                End If
            Next
            wb.Document.GetElementById("result_box").InnerText = ""
            wb.Document.GetElementById("source").SetAttribute("value", origText)
            wb.Document.GetElementById("gt-submit").InvokeMember("click")
            Application.DoEvents()
            waitTimer = Diagnostics.Stopwatch.StartNew()
            While wb.Document.GetElementById("result_box").InnerText = ""
                Application.DoEvents()
                If waitTimer.Elapsed.TotalSeconds > resultTimeoutSeconds Then Return False
                Threading.Thread.Sleep(10)
            End While
            osd.spinTab.spinDoc.artf.Text = wb.Document.GetElementById("result_box").InnerText
            isDone = True

        End If
        Return isDone
    End Function

    Private Sub WaitForWeb(ByVal browser As WebBrowser, Optional ByVal timeout As Integer = 0)
        Dim st As Date = Now
        Do While browser.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
            If timeout > 0 Then
                If Date.Now.Subtract(st).TotalSeconds >= timeout Then
                    Exit Do
                End If
            End If
        Loop
    End Sub
End Class
