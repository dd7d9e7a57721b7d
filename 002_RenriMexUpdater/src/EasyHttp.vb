Imports System.Net
Imports System.IO
Imports System.Text

Public Class EasyHttp
    Public Enum HTTPMethod As Short
        HTTP_GET = 0
        HTTP_POST = 1
    End Enum
    
    ''' <summary>
    ''' Send returns the whole response body as a String typed as Object, so callers cast it, as
    ''' MainForm does with CStr; PostData is written to the request only for POST.
    ''' </summary>
    Public Shared Function Send(ByVal URL As String, Optional ByVal PostData As String = "", Optional ByVal Method As HTTPMethod = HTTPMethod.HTTP_GET, Optional ByVal ContentType As String = "") As Object
    
        Dim ReqObject As HttpWebRequest = WebRequest.Create(URL)
        Dim UTF8 As New UTF8Encoding(false)
        
        ' The verb is the enum member's name minus its five-character "HTTP_" prefix, so HTTP_POST
        ' gives "POST"; any new member must keep that prefix.
        ReqObject.Method = Method.ToString.Substring(5)
        ' ContentLength is set only when a content type exists, so a POST with empty PostData and
        ' no ContentType sends no length header.
        If Method = HTTPMethod.HTTP_POST AndAlso PostData <> "" AndAlso ContentType = "" Then ContentType = "application/x-www-form-urlencoded"
        If ContentType <> "" Then
            ReqObject.ContentType = ContentType
            ReqObject.ContentLength = UTF8.GetByteCount(PostData)
        End If

        ' 240000 milliseconds is a four-minute timeout for both the request stream and the
        ' response.
        ReqObject.Timeout = 240000
        
        Dim sw As StreamWriter
        If Method = HTTPMethod.HTTP_POST Then
            Try
                ' StreamWriter's default encoding is UTF-8 without a byte-order mark, which
                ' matches the byte count taken from UTF8Encoding(False) above.
                sw = New StreamWriter(ReqObject.GetRequestStream())
                sw.Write(PostData)
            Catch ex As Exception
                Throw ex
            Finally
                If sw IsNot Nothing Then sw.Close()
            End Try
        End If
        
        Dim r As StreamReader
        Dim ResObject As HttpWebResponse
        Dim ResString As String
        Try
            ResObject = ReqObject.GetResponse()
            r = New StreamReader(ResObject.GetResponseStream())
            ResString = r.ReadToEnd()
        Catch ex As WebException
            Dim MyEx As WebException
            MyEx = ex
            ' A WebException with no response, such as a timeout or name-resolution failure, is
            ' rethrown unchanged; one carrying a server reply has that reply's body read and
            ' thrown as a plain Exception message.
            If MyEx.Response Is Nothing Then Throw
            r = New StreamReader(MyEx.Response.GetResponseStream())
            ResString = r.ReadToEnd()
            Throw New Exception(ResString)
        Finally
            If r IsNot Nothing Then r.Close()
        End Try
        
        Return ResString
        
    End Function
 
End Class
