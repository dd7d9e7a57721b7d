Imports System.IO
Imports System.Net
Imports System.Text

Public Class EasyHttp
    Enum HTTPMethod As Short
        HTTP_GET
        HTTP_POST
    End Enum

    ''' <summary>
    ''' Returns the response body as a string. An HTTP error that carries a body is rethrown as a
    ''' plain Exception whose message is that body. Failures without any response propagate
    ''' unchanged.
    ''' </summary>
    Shared Function Send(ByVal URL As String, Optional ByVal PostData As String = "", Optional ByVal Method As HTTPMethod = HTTPMethod.HTTP_GET, Optional ByVal ContentType As String = "") As Object
        Dim HTTP_Req As HttpWebRequest = WebRequest.Create(URL)
        Dim HTTP_Resp As HttpWebResponse
        Dim HTTP_Encoding As New UTF8Encoding(False) 'Set Encoding to use UTF8 and don't emit identifier
        Dim HTTP_SendStream As StreamWriter
        Dim HTTP_ReceiveStream As StreamReader
        Dim HTTP_RetVal As String

        ' Dropping the five-character "HTTP_" prefix of the enum name yields "GET" or "POST".
        HTTP_Req.Method = Method.ToString.Substring(5) 'Remove HTTP_ part of text from string

        If Method = HTTPMethod.HTTP_POST AndAlso PostData <> "" AndAlso ContentType = "" Then ContentType = "application/x-www-form-urlencoded" 'Set Content-Type header only if it is not set AndAlso if we are POSTing data

        If ContentType <> "" Then
            HTTP_Req.ContentType = ContentType
            ' ContentLength counts UTF-8 bytes, for example 2 for "é". This matches the
            ' StreamWriter's default UTF-8 encoding without a BOM. The length is set only when a
            ' content type is set.
            HTTP_Req.ContentLength = HTTP_Encoding.GetByteCount(PostData)
        End If

        ' The value is in milliseconds.
        HTTP_Req.Timeout = 240000  '4 minutes


        If Method = HTTPMethod.HTTP_POST Then

            Try
                HTTP_SendStream = New StreamWriter(HTTP_Req.GetRequestStream)
                HTTP_SendStream.Write(PostData)

            Catch ex As Exception
                Throw ex
            Finally
                ' Closing the writer flushes and closes the request stream, which completes the
                ' body before GetResponse is called.
                If HTTP_SendStream IsNot Nothing Then HTTP_SendStream.Close()

            End Try

        End If

        Try
            HTTP_Resp = HTTP_Req.GetResponse()
            HTTP_ReceiveStream = New StreamReader(HTTP_Resp.GetResponseStream)
            HTTP_RetVal = HTTP_ReceiveStream.ReadToEnd()

        Catch ex As WebException

            ' Without a response, such as on a timeout or a name lookup failure, the original
            ' WebException is rethrown. A timeout therefore surfaces as an exception, not as a
            ' returned value.
            If ex.Response Is Nothing Then Throw

            HTTP_ReceiveStream = New StreamReader(ex.Response.GetResponseStream)
            HTTP_RetVal = HTTP_ReceiveStream.ReadToEnd()

            ' The server's error body becomes the exception message.
            Throw New Exception(HTTP_RetVal)

        Finally
            If HTTP_ReceiveStream IsNot Nothing Then HTTP_ReceiveStream.Close()
        End Try

        Return HTTP_RetVal

    End Function

End Class
