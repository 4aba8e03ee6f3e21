' Sends general-ledger method calls to a remote PSA service as HTTP POSTs and wraps the XML reply
' in a WebRequestResultBase, with one method for the v2_0 endpoint and one for v2_5. Both build a
' URL from the configured server and the method name, form-encode an IDictionary into an
' "&paramlist=name_value|..." body, post it, and load the reply into an XmlDocument.
' CallMessage_1_0 puts credentials in the query string and ties them to a client token, which it
' gets on first use and caches in _ClientToken. CallMessage_2_5 sends a Basic Authorization header
' instead and never sets the token. Failures from creating the request through parsing the reply
' are logged and come back as message text, not as exceptions.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports log4net
Imports System.Net
Imports System.IO

Partial Public Class WebRequestEngine

#Region "Private members"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Calls a v2_0 method and returns the parsed XML, any error text and the current client token.
    ''' With no token cached, only a call named "GetClientToken" reaches the server. Its reply
    ''' supplies the GUID that is stored together with the random number sent in that request. Every
    ''' later call resends that number, the GUID and the encrypted password.
    ''' </summary>
    Private Function CallMessage_1_0(ByVal methodName As String, ByVal parameters As IDictionary) As IWebRequestResult
        Dim ClientId As String = "cw-app-id"
        Dim value As String = "YOUR-APP-ID"

        'Make sure we have a non-blank, non-empty methodName...
        If String.IsNullOrEmpty(methodName.Trim()) Then
            ' The argument checks run before the outer Try, so these exceptions reach the caller
            ' instead of becoming message text.
            Throw New System.ArgumentNullException("methodName")
        End If

        'Make sure we have someplace to send parameters to (but it can be empty...)
        If IsNothing(parameters) Then
            Throw New System.ArgumentNullException("parameters")
        End If

        'VERIFY A CLIENT TOKEN EXISTS

        If _ClientToken Is Nothing AndAlso methodName <> "GetClientToken" Then 'we have some method calling the proxy that has not preemptively obtained a ClientToken
            ' After this call the token must be set, so from here on, with _ClientToken still
            ' Nothing, the method name can only be "GetClientToken".
            GetClientToken()
            If _ClientToken Is Nothing Then
                LoggerWriteXMLData.FatalFormat("Unable to get a Client Token from Velriren.")
                ' This throw is also outside the outer Try, so a failed token fetch stops the call
                ' instead of returning a result.
                Throw New System.ArgumentNullException("Unable to get a Client Token from Velriren.")
            End If
        End If

        LoggerWriteXMLData.Debug("CallMessage")
        Dim result As New WebRequestResultBase() 'The results of this message call...
        ' If the request fails, doc stays empty, and the PsaError and PsaToken lookups below then
        ' run on a document with no nodes.
        Dim doc As XmlDocument = New XmlDocument() 'Holder for XML returned from PSA
        ' An empty psaMessage marks a call that raised no exception. The token branch after the
        ' response relies on this.
        Dim psaMessage As String = String.Empty
        'Setup initial URI
        Dim URI As String = Me._WebRequestSettings.ServerURL + "/v4_6_release/services/system_io/GLEntry/v2_0/GeneralLedger.aspx?method=" & methodName

        'VERIFY HTTP OR HTTPS
        If Not URI.StartsWith("https://") AndAlso Not URI.StartsWith("http://") Then
            URI = "https://" & URI
        End If

        'VERIFY RANDOM NUMBER/ARGUEMENT

        Dim randomNum As Integer = 0
        ' This is the token-request path. The number made here is sent as "d" and kept in
        ' randomNum, so the token built from the reply holds the same value.
        If _ClientToken Is Nothing Then
            'Generate a random number for the request
            randomNum = New Random(DateTime.Now.Second).Next(Integer.MaxValue)
            ' Random.Next(Integer.MaxValue) returns a value from 0 to Integer.MaxValue - 1, so "d"
            ' is never negative.
            URI = URI & "&d=" & randomNum.ToString()
        Else
            ' Later calls reuse the number stored in the token, so every request after the first
            ' sends the same "d" as the token request did.
            randomNum = _ClientToken.RandomInt
            ' The configured password goes out only after Helper.EncryptPassword has processed it
            ' with the token's GUID string. The ptpass value is sent as configured.
            Dim encryptedPassword As String = Helper.EncryptPassword(_ClientToken.ClientGuid.ToString(), Me._WebRequestSettings.Password)
            URI = URI & "&d=" & _ClientToken.RandomInt.ToString() & "&company=" & WebUtility.UrlEncode(Me._WebRequestSettings.CompanyName) & "&ptpass=" & WebUtility.UrlEncode(Me._WebRequestSettings.PtPass) & "&username=" & WebUtility.UrlEncode(Me._WebRequestSettings.Username) & "&password=" & WebUtility.UrlEncode(encryptedPassword) & "&guid=" & _ClientToken.ClientGuid.ToString()
        End If

        'URI with the credentials masked, for logging
        Dim logURI As String = Regex.Replace(URI, "(ptpass|password)=[^&]*", "$1=****")

        ' Each inner Catch logs a specific message and rethrows. This outer Catch then turns the
        ' exception into psaMessage, so the caller receives a result rather than the exception.
        Try
            LoggerWriteXMLData.InfoFormat("URI: {0}", logURI)
            'initialize request...
            Try
                ' req is assigned by both methods, and each call replaces it. The request is built
                ' from the full URI, while the logs use logURI so that ptpass and password show as
                ' "****".
                req = CType(WebRequest.Create(URI), HttpWebRequest)
            Catch ex As System.NotSupportedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The request scheme specified in requestUriString has not been registered. URI: {0}. Error Message: {1}", logURI, ex.Message))
                Throw
            Catch ex As System.Security.SecurityException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The caller does not have permission to connect to the requested URI or a URI that the request is redirected to. URI: {0}. Error Message: {1}", logURI, ex.Message))
                Throw
            Catch ex As System.UriFormatException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The URI specified in requestUriString is not a valid URI. URI: {0}. Error Message: {1}", logURI, ex.Message))
                Throw
            Catch ex As System.Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: {2} Exception. URI: {0}. Error Message: {1}", logURI, ex.Message, ex.GetType().ToString()))
                Throw
            End Try


            ' The parameters travel in the request body, not the URL, so their length does not
            ' lengthen the query string.
            req.Method = "POST" '"GET" 'or "POST" but Get has a 2000 length limit

            req.ContentType = "application/x-www-form-urlencoded"


            ' Both methods send this same fixed clientId header.
            req.Headers.Add("clientId", "YOUR-CLIENT-ID")

            Dim params As String = String.Empty 'Generate the parameter list if there are any
            ' An empty dictionary sends an empty body. For example, {a:1, b:2} becomes
            ' "&paramlist=a_1|b_2". The order is the dictionary's enumeration order, and no "|"
            ' follows the last pair. Each name and value is form-encoded, so "&", "=", "+" and
            ' "%" in a value reach the server as they are.
            If parameters.Count <> 0 Then
                ' The body starts with "&" so that, when CallMessage_2_5 appends it to the URI for
                ' its error text, it reads like more query parameters.
                params = "&paramlist="
                'For each of the Parameters, add params to query string, in form of:
                '<param name>_<param value>|
                Dim iCount As Integer = 0
                For Each keyValPair As DictionaryEntry In parameters
                    params += WebUtility.UrlEncode(Convert.ToString(keyValPair.Key)) & "_" & WebUtility.UrlEncode(Convert.ToString(keyValPair.Value))
                    iCount += 1
                    If iCount <> parameters.Count Then
                        params += "|"
                    End If
                Next

                ' The log entry is written only when the log4net logger and the class's own
                ' IsDebugEnabled flag are both on.
                If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then LoggerWriteXMLData.DebugFormat("Parameter List: {0}", params)
            End If

            'convert to POST data
            Using requestStream As Stream = req.GetRequestStream()
                Try
                    ' The body is sent as UTF-8, so non-ASCII characters are kept.
                    Dim asciiBytes As Byte() = Encoding.UTF8.GetBytes(params)
                    ' An empty dictionary leaves params empty, so zero bytes are written but the
                    ' POST is still sent.
                    requestStream.Write(asciiBytes, 0, asciiBytes.Length)
                Finally
                    If Not IsNothing(requestStream) Then
                        requestStream.Close()
                    End If
                End Try
            End Using


            Dim xmlResponse As String = String.Empty

            Dim responseProxy As HttpWebResponse = Nothing
            Try
                ' HttpWebRequest raises a WebException for error status codes as well as for
                ' network failures, so those cases are also handled below.
                responseProxy = CType(req.GetResponse(), HttpWebResponse)
            Catch ex As System.Net.ProtocolViolationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Protocol Violation. Error Message: {0}.", ex.Message))
                Throw
            Catch ex As System.Net.WebException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Web Exception. Error Message: {0}.", ex.Message))
                ' Closing the error response releases its connection before the exception goes to
                ' the outer handler.
                If ex.Response IsNot Nothing Then ex.Response.Close()
                Throw
            Catch ex As System.InvalidOperationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Invalid Operation. Error Message: {0}.", ex.Message))
                Throw
            Catch ex As System.NotSupportedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Not Supported Exception. Error Message: {0}.", ex.Message))
                Throw
            Catch ex As System.Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: {1} Exception. Error Message: {0}.", ex.Message, ex.GetType().ToString()))
                Throw
            End Try


            Try
                Using reader As New StreamReader(responseProxy.GetResponseStream())
                    Try
                        ' The whole body is read before parsing. An empty or non-XML reply makes
                        ' LoadXml throw an XmlException, which is logged below.
                        xmlResponse = reader.ReadToEnd()
                        'load that xml up into a DOM instance 
                        doc.LoadXml(xmlResponse)
                        ' The raw reply is logged only under the same two debug switches as the
                        ' parameter list.
                        If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then LoggerWriteXMLData.Debug(xmlResponse)
                    Finally
                        If Not IsNothing(reader) Then
                            reader.Close()
                        End If
                    End Try
                End Using
            Catch ex As System.Net.ProtocolViolationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response Stream: There is no response stream: {0}.", ex.Message))
                Throw
            Catch ex As System.ObjectDisposedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response Stream: Current instance is dispose: {0}.", ex.Message))
                Throw
            Catch ex As System.OutOfMemoryException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Read Stream To End: Out of Memory: {0}.", ex.Message))
                Throw
            Catch ex As System.IO.IOException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Read Stream To End: I/O Error: {0}.", ex.Message))
                Throw
            Catch ex As System.Xml.XmlException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Load XML: {0}", ex.Message))
                Throw
            Catch ex As System.Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage: {1}: {0}.", ex.Message, ex.GetType().ToString()))
                Throw
            End Try

        Catch ex As Exception
            'Something Went wrong calling the method, so just return a psaMessage that the method is not valid
            psaMessage = String.Format("Unable to execute VelriRen method {0}. Error Type: {1}. Error Message: {2}", methodName, ex.GetType().ToString(), ex.Message)
        End Try

        'Get the error(s)
        Dim psaErrorNode As XmlNode = XmlHelper.Helper.GetXmlNodeFromList("PsaError", doc.ChildNodes, False)
        ' A PsaError element in the reply is appended to any exception text, so the message can
        ' hold both.
        If Not IsNothing(psaErrorNode) Then
            psaMessage += Environment.NewLine & psaErrorNode.InnerText
        ElseIf psaMessage = String.Empty AndAlso _ClientToken Is Nothing Then

            'Get token back from initial load
            Dim tokenNode As XmlNode = XmlHelper.Helper.GetXmlNodeFromList("PsaToken", doc.ChildNodes)
            ' This runs only for a reply with no exception and no PsaError on the token-request
            ' path. The reply must carry a PsaToken whose text parses as a GUID, and the new token
            ' pairs that GUID with the "d" value this request sent.
            Me._ClientToken = New ClientToken(randomNum, New Guid(tokenNode.InnerText))
        End If

        ' The token passed back is the cached one, or the one just created, so callers see the
        ' same token that later calls will use.
        result = New WebRequestResultBase(doc, psaMessage, _ClientToken)
        Return result

    End Function

    ''' <summary>
    ''' Calls a v2_5 method with the company and API keys in a Basic Authorization header. It uses
    ''' no client token and returns whatever _ClientToken already holds. When a PsaError comes back,
    ''' the message starts with the full URL and parameter body for diagnosis.
    ''' </summary>
    Private Function CallMessage_2_5(ByVal methodName As String, ByVal parameters As IDictionary) As IWebRequestResult
        Dim ClientId As String = "cw-app-id"
        Dim value As String = "YOUR-APP-ID"

        'Make sure we have a non-blank, non-empty methodName...
        If String.IsNullOrEmpty(methodName.Trim()) Then
            Throw New System.ArgumentNullException("methodName")
        End If

        'Make sure we have someplace to send parameters to (but it can be empty...)
        If IsNothing(parameters) Then
            Throw New System.ArgumentNullException("parameters")
        End If

        ' Unlike CallMessage_1_0, this version logs the method name and makes no token check
        ' before the request.
        LoggerWriteXMLData.Debug("CallMessage:" & methodName)
        Dim result As New WebRequestResultBase() 'The results of this message call...
        Dim doc As XmlDocument = New XmlDocument() 'Holder for XML returned from PSA
        Dim psaMessage As String = String.Empty
        Dim params As String = String.Empty
        'Setup initial URI
        Dim URI As String = Me._WebRequestSettings.ServerURL + "/v4_6_release/services/system_io/GLEntry/v2_5/GeneralLedger.aspx?method=" & methodName

        'VERIFY HTTP OR HTTPS
        If Not URI.StartsWith("https://") AndAlso Not URI.StartsWith("http://") Then
            URI = "https://" & URI
        End If

        Try
            ' The full URI can be logged here, because this version sends its credentials in the
            ' header, not in the query string.
            LoggerWriteXMLData.InfoFormat("URI: {0}", URI)
            'initialize request...
            Try
                req = CType(WebRequest.Create(URI), HttpWebRequest)
            Catch ex As System.NotSupportedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The request scheme specified in requestUriString has not been registered. URI: {0}. Error Message: {1}", URI, ex.Message))
                Throw
            Catch ex As System.Security.SecurityException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The caller does not have permission to connect to the requested URI or a URI that the request is redirected to. URI: {0}. Error Message: {1}", URI, ex.Message))
                Throw
            Catch ex As System.UriFormatException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: The URI specified in requestUriString is not a valid URI. URI: {0}. Error Message: {1}", URI, ex.Message))
                Throw
            Catch ex As System.Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage - Create Request: {2} Exception. URI: {0}. Error Message: {1}", URI, ex.Message, ex.GetType().ToString()))
                Throw
            End Try

            'Authorization set up
            Dim username As String = Me._WebRequestSettings.PublicAPIKey
            Dim password As String = Me._WebRequestSettings.PrivateAPIKey
            ' The credential has the form company+publicKey:privateKey. With company "acme",
            ' public key "pub" and private key "priv", the string is "acme+pub:priv" before Base64
            ' encoding.
            Dim authorizationField As String = Me._WebRequestSettings.CompanyName & "+" & username & ":" & password

            Dim authorizationBase64 As Byte() = Encoding.ASCII.GetBytes(authorizationField)

            req.Method = "POST" '"GET" 'or "POST" but Get has a 2000 length limit

            req.ContentType = "application/x-www-form-urlencoded"

            ' These values are in milliseconds: 5000000 ms is 5000 seconds, about 83 minutes. They
            ' apply to waiting for the response and to each stream read or write.
            req.Timeout = 5000000
            req.ReadWriteTimeout = 5000000

            'Add in header
            req.Headers.Add("Authorization", "Basic " & System.Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(authorizationField)))


            req.Headers.Add("clientId", "YOUR-CLIENT-ID")

            ' This builds the same "&paramlist=name_value|name_value" body as in CallMessage_1_0.
            ' params is declared outside the Try so the error text below can include it.
            If parameters.Count <> 0 Then
                params = "&paramlist="
                'For each of the Parameters, add params to query string, in form of:
                '<param name>_<param value>|
                Dim iCount As Integer = 0
                For Each keyValPair As DictionaryEntry In parameters
                    params += WebUtility.UrlEncode(Convert.ToString(keyValPair.Key)) & "_" & WebUtility.UrlEncode(Convert.ToString(keyValPair.Value))
                    iCount += 1
                    If iCount <> parameters.Count Then
                        params += "|"
                    End If
                Next

                If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then LoggerWriteXMLData.DebugFormat("Parameter List: {0}", params)
            End If

            'convert to POST data
            Using requestStream As Stream = req.GetRequestStream()
                Try
                    ' As in CallMessage_1_0, the body is sent as UTF-8 and an empty params writes
                    ' no bytes.
                    Dim asciiBytes As Byte() = Encoding.UTF8.GetBytes(params)
                    requestStream.Write(asciiBytes, 0, asciiBytes.Length)
                Finally
                    If Not IsNothing(requestStream) Then
                        requestStream.Close()
                    End If
                End Try
            End Using


            Dim xmlResponse As String = String.Empty

            Dim responseProxy As HttpWebResponse = Nothing

            Try
                ' Error status codes raise a WebException here. Its response is closed before the
                ' exception is passed on.
                responseProxy = CType(req.GetResponse(), HttpWebResponse)
            Catch ex As System.Net.ProtocolViolationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Protocol Violation. Error Message: {0}.", ex.Message))
                Throw
            Catch ex As System.Net.WebException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Web Exception. Error Message: {0}.", ex.Message))
                If ex.Response IsNot Nothing Then ex.Response.Close()
                Throw
            Catch ex As System.InvalidOperationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Invalid Operation. Error Message: {0}.", ex.Message))
                Throw
            Catch ex As System.NotSupportedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: Not Supported Exception. Error Message: {0}.", ex.Message))
                Throw
            Catch ex As System.Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response: {1} Exception. Error Message: {0}.", ex.Message, ex.GetType().ToString()))
                Throw
            End Try

            Try
                ' Disposing the reader also closes the response stream it wraps.
                Using reader As New StreamReader(responseProxy.GetResponseStream())
                    Try
                        xmlResponse = reader.ReadToEnd()
                        'load that xml up into a DOM instance 
                        doc.LoadXml(xmlResponse)

                        ' The XML has already been loaded into doc at this point, so the banner
                        ' added here changes only the text written to the debug log, not the
                        ' returned document.
                        If xmlResponse.Contains("PsaError") Then
                            xmlResponse = xmlResponse.Replace("<PsaError>", "<PsaError> ****VELRIREN API/XML ISSUE****" & Environment.NewLine & "URL: " & URI & params & Environment.NewLine & Environment.NewLine)
                        End If
                        ' The logged text includes the URL and parameter body whenever the reply
                        ' contains a PsaError.
                        If LoggerWriteXMLData.IsDebugEnabled And IsDebugEnabled Then LoggerWriteXMLData.Debug(xmlResponse)
                    Finally
                        If Not IsNothing(reader) Then
                            reader.Close()
                        End If
                    End Try
                End Using
            Catch ex As System.Net.ProtocolViolationException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response Stream: There is no response stream: {0}.", ex.Message))
                Throw
            Catch ex As System.ObjectDisposedException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Get Response Stream: Current instance is dispose: {0}.", ex.Message))
                Throw
            Catch ex As System.OutOfMemoryException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Read Stream To End: Out of Memory: {0}.", ex.Message))
                Throw
            Catch ex As System.IO.IOException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Read Stream To End: I/O Error: {0}.", ex.Message))
                Throw
            Catch ex As System.Xml.XmlException
                LoggerWriteXMLData.Error(String.Format("CallMessage - Load XML: {0}", ex.Message))
                Throw
            Catch ex As System.Exception
                LoggerWriteXMLData.Error(String.Format("CallMessage: {1}: {0}.", ex.Message, ex.GetType().ToString()))
                Throw
            End Try

        Catch ex As Exception
            'Something Went wrong calling the method, so just return a psaMessage that the method is not valid
            psaMessage = String.Format("Unable to execute VelriRen method {0}. Error Type: {1}. Error Message: {2}", methodName, ex.GetType().ToString(), ex.Message)
        End Try

        'Get the error(s)
        Dim psaErrorNode As XmlNode = XmlHelper.Helper.GetXmlNodeFromList("PsaError", doc.ChildNodes, False)
        If Not IsNothing(psaErrorNode) Then
            ' This replaces the message rather than appending to it: the banner, then the URL with
            ' its parameter body, then any exception text, then the PsaError text.
            psaMessage = ("****VELRIREN API/XML ISSUE****" & Environment.NewLine & "URL: " & URI & params & Environment.NewLine & Environment.NewLine & psaMessage & Environment.NewLine & psaErrorNode.InnerText)
        ElseIf psaMessage = String.Empty Then
        End If

        ' This method never creates or clears a token, so the result carries whatever _ClientToken
        ' held before the call, possibly Nothing.
        result = New WebRequestResultBase(doc, psaMessage, _ClientToken)
        Return result

    End Function

#End Region

End Class
