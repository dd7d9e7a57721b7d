Imports System.Net
Imports System.IO
Imports System.Text

Public Class MainForm
    
    ''' <summary>
    ''' The load handler runs the entire update and every path finishes with End, which stops the
    ''' process at once. It asks the server for the version, then either sends the user to a manual
    ''' download or downloads the program, overwrites RenriMex.exe beside the updater and launches
    ''' it.
    ''' </summary>
    Public Sub MainFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        Dim http As New EasyHttp()
        
        ' Showing the form and pumping messages lets "Installing..." paint before the blocking
        ' network calls, since Load runs before the form would otherwise appear.
        Me.Show()
        lblDone.Text = "Installing..."
        Application.DoEvents()
        
        ' The reply is pipe-separated: the first field fills the version label, and a second field
        ' equal to "1" demands a manual install. For example, "X|1" shows X and prompts, while "X"
        ' alone skips the prompt.
        Dim versionArray() As String = CStr(http.Send("http://vendor.example/", "action=app_version_new", EasyHttp.HTTPMethod.HTTP_POST)).Split("|")
        lblVersion.Text = versionArray(0)
        If versionArray.Length > 1 AndAlso versionArray(1) = "1" Then
            Dim result As DialogResult = MessageBox.Show("This update requires that you install the new version manually.  Click OK to download the new version now, or Cancel to quit.", "Manual Install Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            ' Whether the user picks OK or Cancel, the End that follows quits without downloading.
            If result = DialogResult.OK Then
                Diagnostics.Process.Start("http://vendor.example/?action=getlatestversion")
            End If
            End
        End If
        
        Dim binFile() As Byte = GetURLDataBin("http://vendor.example/", "action=app_download_exe")
        ' GetURLDataBin returns Nothing on any exception, and a payload under 200000 bytes is also
        ' treated as a failed download.
        If binFile Is Nothing OrElse binFile.Length < 200000 Then
            lblDone.Text = "Error!"
            lblDone.ForeColor = Color.Red
            Dim result As DialogResult = MessageBox.Show("There was a problem installing the latest version.  Click OK to install it manually, or Cancel to quit.", "Update Failed", MessageBoxButtons.OKCancel, MessageBoxIcon.Error)
            If result = DialogResult.OK Then
                Diagnostics.Process.Start("http://vendor.example/?action=getlatestversion")
            End If
            End
        End If
        
        Try
            dim MyFile as FileStream
            dim MyWriter as BinaryWriter
            ' File.Create truncates an existing RenriMex.exe; if it is denied, for example for
            ' lack of permission, the Catch below runs.
            MyFile = System.IO.File.Create(Application.StartupPath & "\RenriMex.exe")
            MyWriter = new BinaryWriter(MyFile)
            MyWriter.Write(binFile)
            MyWriter.Close()
            MyFile.Close()
        Catch ex As Exception
            Dim result As DialogResult = MessageBox.Show("There was an Error trying To update your application.  If you are running Windows Vista Or Windows 7, this Is usually caused by the Windows user account Not being given enough permissions To replace the program file.  To solve this, close this program And right-click RenriMex icon And choose 'Run As Administrator'.  That should allow the update to be installed.  Alternatively, you can download and install the latest version yourself." & vbCrLf & vbCrLf & "Click YES to close this program to run RenriMex as Administrator, NO to download and install the update yourself.", "Install Failed", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            ' Yes only closes the updater, No also opens the download page, and either way End
            ' follows.
            If result = DialogResult.No Then
                Diagnostics.Process.Start("http://vendor.example/?action=getlatestversion")
            End If
            End
        End Try
        
        lblDone.Text = "Complete"
        
        ' The freshly written program is started, then End closes the updater.
        Diagnostics.Process.Start(Application.StartupPath & "\RenriMex.exe")
        End
    End Sub
    
    ''' <summary>
    ''' This posts form-encoded PostData and buffers the entire response body in memory, returning
    ''' Nothing instead of throwing on any failure.
    ''' </summary>
    Public Function GetURLDataBin(ByVal URL As String, ByVal PostData As String, Optional ByRef UserName As String = "", Optional ByRef Password As String = "") As Byte()
		
		Dim UTF8 As New UTF8Encoding(False)
		Dim resp As HttpWebResponse
		Dim s As Stream 
		
		Try
			Dim req As HttpWebRequest = WebRequest.Create(URL)
			req.ContentType = "application/x-www-form-urlencoded"
            req.ContentLength = UTF8.GetByteCount(PostData)
			req.Method = "POST"
			Dim writer As StreamWriter
			Try
                writer = New StreamWriter(req.GetRequestStream())
                writer.Write(PostData)
            Catch ex As Exception
                Throw ex
            Finally
                If writer IsNot Nothing Then writer.Close()
            End Try
            If Len(UserName) > 0 Then
				req.Credentials = New NetworkCredential(UserName, Password)
			End If
			
            resp = req.GetResponse()
			s = resp.GetResponseStream()
			
			Dim read As Integer
			Dim data(4096) As Byte ' In reality, when downloading a large file, I read the data in smaller chunks but collect it intp a memory stream
			Dim ms As New IO.MemoryStream() 
			' Read returns 0 only at end of stream, and only the count actually read is copied, so
			' a short final chunk adds no stale bytes.
			Do
				read = s.Read(data, 0, 4096)
				If read > 0 Then
					ms.Write(data, 0, read)
				End If
			Loop While read > 0
			' Returning inside Try still runs Finally, which closes the stream and response.
			Return ms.ToArray()
			
		Catch ex As Exception
			' This exception will be raised when a file can't be found or there is an access denied error.
			Return Nothing
		Finally
            ' s and resp stay Nothing when the failure happens before they are assigned, hence the
            ' checks.
            If s IsNot Nothing Then s.Close()
            If resp IsNot Nothing Then resp.Close()
        End Try
		
	End Function		
#Region " Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call


	End Sub
#End Region

End Class
