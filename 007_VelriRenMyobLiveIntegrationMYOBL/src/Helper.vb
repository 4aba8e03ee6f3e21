Imports System.Net
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Shared helpers for reading MYOB web responses.
''' </summary>
Public Class Helper

    ''' <summary>
    ''' Deserializes the webResponse stream associated with the WebException thrown by a failed request into an array of Error objects
    ''' </summary>
    ''' <param name="webEx">The base thrown for the error</param>
    ''' <returns></returns>
    Public Shared Function ExtractErrorCollection(webEx As WebException) As ErrorCollection
        Dim ResponseString As New System.Text.StringBuilder()

        ' Response is Nothing when no reply was received, and the next line then throws. Only
        ' pass exceptions that carry a response.
        Dim resp As WebResponse = webEx.Response
        Dim rs As System.IO.Stream = resp.GetResponseStream()
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(rs, enc)

        ' The array holds 257 chars, but each read fills at most 256.
        Dim buf As Char() = New [Char](256) {}
        Dim count As Integer = sr.Read(buf, 0, 256)

        ' Read returns 0 only at the end of the stream.
        While count > 0
            Dim tempString As String = New [String](buf, 0, count)
            ResponseString.Append(tempString)
            count = sr.Read(buf, 0, 256)
        End While

        ' Release the resources of stream object.
        ResponseString.Append("")
        sr.Close()
        resp.Close()

        ' An empty body gives Nothing. A body that is not JSON throws here instead of reaching
        ' the fallback.
        Dim ErrCollection As ErrorCollection = JsonConvert.DeserializeObject(Of ErrorCollection)(ResponseString.ToString)
        ' Callers always receive a collection; the exception message stands in when the body
        ' gave none.
        If ErrCollection Is Nothing Then
            ErrCollection = New ErrorCollection
            ErrCollection.Information = "System.Net.WebException: " & webEx.Message
        End If

        Return ErrCollection
    End Function

End Class
