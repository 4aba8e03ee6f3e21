' Describes a web request's outcome: XML or JSON body, error flag, message and exception, client
' token, plus settable warning, log and batch ID text.
Imports System.Xml

Public Interface IWebRequestResult
	ReadOnly Property XmlDoc As XmlDocument
	ReadOnly Property IsError As Boolean
	Property ErrorMessage As String
       ReadOnly Property ClientToken As ClientToken
       ReadOnly Property Exception As Exception
	ReadOnly Property JsonDoc As String
	Property WarningMessage As String
       Property LogMessage As String
       Property ProcessedBatchIDs As String
End Interface
