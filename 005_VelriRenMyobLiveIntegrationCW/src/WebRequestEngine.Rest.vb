' Sends one call to a REST API under the fixed path /v4_6_release/apis/3.0/ and returns the raw
' response text wrapped in a WebRequestResultBase. CallMessage_REST builds the URL from the server
' setting, the method name, caller conditions, a fixed page size and an optional parameter list.
' It then stores a request in the class field req and adds Basic authentication built from the
' company name and key pair in _WebRequestSettings. A JSON body is written only for non-GET
' methods, before the response is requested, and the response body is read back as text. Each
' stage logs its failures and rethrows them, and a WebException becomes a plain Exception that
' carries the server's error body, the URL and the request body.
Option Strict Off

Imports MYOB.AccountRight.SDK.Services
Imports System.Xml

Partial Public Class WebRequestEngine



    Private Function CallMessage_REST(ByVal methodName As String, ByVal methodtype As String, ByVal parameters As IDictionary, ByVal jsonbody As String, Optional ByVal conditions As String = "") As IWebRequestResult
        Dim hdrName As String = "cw-app-id"
        Dim hdrValue As String = "YOUR-APP-ID"

        Dim result As String = String.Empty
        Dim doc As XmlDocument
        Dim xmlResult As XmlNode

        ' A name that is empty or only whitespace is rejected before any logging or request work.
        If String.IsNullOrEmpty(methodName.Trim()) Then
            Throw New ArgumentNullException("methodName")
        End If

        LoggerWriteXMLData.Debug("CallMessage:" & methodName)

        Dim fr As WebRequestResultBase = New WebRequestResultBase()

        doc = New XmlDocument()
        Dim exceptionMessage As String = String.Empty
        Dim myString As String = String.Empty
        ' conditions is placed straight before pageSize with no separator added, so it must end
        ' with one: "a=1&" gives "?a=1&pageSize=1000".
        myString = "?" & conditions & "pageSize=1000"

        ' setup parameter list on URL
        If parameters?.Count Then

            ' With Option Strict Off, the If above is False when parameters is Nothing, because
            ' the null propagates, or when it has no entries, so no paramlist is added in either
            ' case.
            Dim counter As Integer = 0

            myString &= "&paramlist="
            For Each item As DictionaryEntry In parameters
                ' Only the value is URI-escaped; the key is written exactly as given.
                myString &= Convert.ToString(item.Key) & "_" & System.Uri.EscapeDataString(Convert.ToString(item.Value))
                counter += 1
                ' Entries are written as key_value with "|" between them and none after the last.
                ' For example, {a:1, b:2} gives "&paramlist=a_1|b_2".
                If counter <> parameters.Count Then
                    myString &= "|"
                End If
            Next
            ' This logs only when both the logger's debug level and the engine's own
            ' IsDebugEnabled flag are on.
            If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then LoggerWriteXMLData.DebugFormat("Parameter List: {0}", myString)
        End If

        Dim uri = _WebRequestSettings.ServerURL & "/v4_6_release/apis/3.0/" & methodName & myString
        If Not uri.StartsWith("https://") AndAlso Not uri.StartsWith("http://") Then uri = "https://" & uri

        Dim iCyclecount As Integer = 0

        Try
            LoggerWriteXMLData.InfoFormat("URI: {0}", uri)
            LoggerWriteXMLData.InfoFormat("JSON BODY: {0}", jsonbody)

            Try
                req = System.Net.WebRequest.Create(uri)
                ' Both timeouts are in milliseconds, so 5000000 allows about 83 minutes; non-GET
                ' calls later replace them with -1, which means no limit.
                req.Timeout = 5000000
                req.ReadWriteTimeout = 5000000
            Catch exNotSupportedException As NotSupportedException
                ' Each catch in this block names the creation failure in the log and rethrows it
                ' unchanged, so the outer handler still sees the original exception type.
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The request scheme specified in requestUriString has not been registered. URI: {0}. Error Message: {1}", uri, exNotSupportedException.Message))
                Throw
            Catch exSecurityException As Security.SecurityException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The caller does not have permission to connect to the requested URI or a URI that the request is redirected to. URI: {0}. Error Message: {1}", uri, exSecurityException.Message))
                Throw
            Catch exUriFormatException As UriFormatException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The URI specified in requestUriString is not a valid URI. URI: {0}. Error Message: {1}", uri, exUriFormatException.Message))
                Throw
            Catch ex As Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: {2} Exception. URI: {0}. Error Message: {1}", uri, ex.Message, ex.GetType.ToString))
                Throw
            End Try

            'Get AUTHENTICATION 
            Dim repPublicAPIKey As String = _WebRequestSettings.PublicAPIKey
            Dim repPrivateAPIKey As String = _WebRequestSettings.PrivateAPIKey

            'Combine CompanyName with public and private key
            Dim strBase64CWCAuth As String = _WebRequestSettings.CompanyName & "+" & repPublicAPIKey & ":" & repPrivateAPIKey
            Dim encodedAuth As Byte() = System.Text.Encoding.ASCII.GetBytes(strBase64CWCAuth)

            req.Method = methodtype
            req.ContentType = "application/json"
            ' The credential text is companyName+publicKey:privateKey, turned into ISO-8859-1
            ' bytes and then Base64 for the Basic scheme.
            req.Headers.Add("Authorization", "Basic " & Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(strBase64CWCAuth)))
            ' Only a masked placeholder is logged, so the encoded keys are not written here.
            LoggerWriteXMLData.InfoFormat("HEADER: {0}", "Basic ********")
            req.Headers.Add("clientId", "YOUR-CLIENT-ID")
            ' Only non-GET methods send a body; for GET, jsonbody is logged but never sent.
            If methodtype <> "GET" Then

                req.KeepAlive = False
                req.Timeout = -1
                req.ReadWriteTimeout = -1

                ' The body has to be written and the stream closed before GetResponse below,
                ' because the request can no longer be changed once the response is requested.
                Using reqStream = req.GetRequestStream
                    Try

                        ' The body is sent as UTF-8, so non-ASCII characters are kept.
                        Dim payload As Byte() = System.Text.Encoding.UTF8.GetBytes(jsonbody)
                        reqStream.Write(payload, 0, payload.Length)

                    Finally
                        If Not IsNothing(reqStream) Then
                            reqStream.Close()
                        End If
                    End Try
                End Using
            End If

            Dim resp As System.Net.HttpWebResponse = Nothing

            Try
                ' Under Option Strict Off, the WebResponse returned here is narrowed to
                ' HttpWebResponse at run time.
                resp = req.GetResponse()
            Catch exProtocolViolationException As System.Net.ProtocolViolationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Protocol Violation. Error Message: {0}.", exProtocolViolationException.Message))
                Throw
            Catch exWebException As System.Net.WebException

                ' The server's error body, when there is one, is appended directly after the
                ' exception's own message, with no separator.
                Dim AllStatusMessage As String = exWebException.Message
                If exWebException.Response IsNot Nothing Then
                    Using sr As System.IO.StreamReader = New System.IO.StreamReader(exWebException.Response.GetResponseStream)
                        AllStatusMessage &= sr.ReadToEnd
                    End Using
                    exWebException.Response.Close()
                End If
                ' Every request header except Authorization is listed as key=value, which keeps
                ' the credentials out of both the log and the thrown message.
                Dim safeHeaders As String = String.Join(", ", req.Headers.AllKeys.Where(Function(k) Not String.Equals(k, "Authorization", StringComparison.OrdinalIgnoreCase)).Select(Function(k) k & "=" & req.Headers(k)))

                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Web Exception. Error Message: {0}.  VELRIREN API CALL HAS FAILED :URL {1}   :BODY{2}", AllStatusMessage & " - " & safeHeaders, uri, jsonbody))
                ' A plain Exception replaces the WebException, so callers get the status text,
                ' server body, headers, URL and request body but not the original type or its
                ' Response object.
                Throw New Exception(String.Format("CallMessage - Get Response: Web Exception. Error Message: {0}.  VELRIREN API CALL HAS FAILED :URL {1}   :BODY{2}", AllStatusMessage & " - " & safeHeaders, uri, jsonbody))
            Catch exInvalidOperationException As InvalidOperationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Invalid Operation. Error Message: {0}.", exInvalidOperationException.Message))
                Throw
            Catch exNotSupportedException As NotSupportedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Not Supported Exception. Error Message: {0}.", exNotSupportedException.Message))
                Throw
            Catch ex As Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: {1} Exception. Error Message: {0}.", ex.Message, ex.GetType.ToString))
                Throw
            End Try


            Try
                ' The whole response body is read into result as text and is not parsed in this
                ' method.
                Using stream As New System.IO.StreamReader(resp.GetResponseStream)
                    Try : result = stream.ReadToEnd
                        ' The raw response is logged only when the JSONDebug flag is set.
                        If JSONDebug Then LoggerWriteXMLData.Debug(result)
                    Finally
                        If Not IsNothing(stream) Then
                            stream.Close()
                        End If
                    End Try
                End Using
            Catch exProtocolViolationException As System.Net.ProtocolViolationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response Stream: There is no response stream: {0}.", exProtocolViolationException.Message))
                Throw
            Catch exObjectDisposedException As ObjectDisposedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response Stream: Current instance is dispose: {0}.", exObjectDisposedException.Message))
                Throw
            Catch exOutOfMemoryException As OutOfMemoryException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Read Stream To End: Out of Memory: {0}.", exOutOfMemoryException.Message))
                Throw
            Catch exIOException As System.IO.IOException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Read Stream To End: I/O Error: {0}.", exIOException.Message))
                Throw
            Catch exXmlException As XmlException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Load XML: {0}", exXmlException.Message))
                Throw
            Catch ex As Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage: {1}: {0}.", ex.Message, ex.GetType.ToString))
                Throw
            End Try

        Catch ex As Exception
            ' Every failure ends the method here by rethrowing, so the code after this block runs
            ' only after a successful read.
            exceptionMessage = String.Format("Unable to execute VelriRen method {0}. Error Type: {1}. Error Message: {2} :URL {3}   :BODY{4}", methodName, ex.GetType.ToString, ex.Message, uri, jsonbody)

            Throw ex
        End Try

        xmlResult = XmlHelper.Helper.GetXmlNodeFromList("PsaError", doc.ChildNodes, False)

        If Not IsNothing(xmlResult) Then
            exceptionMessage &= System.Environment.NewLine & xmlResult.InnerText

        ElseIf exceptionMessage = String.Empty Then
        End If

        ' The returned object holds the raw response text, any error text gathered above and the
        ' engine's _ClientToken.
        fr = New WebRequestResultBase(result, exceptionMessage, _ClientToken)

        Return fr
    End Function

End Class
