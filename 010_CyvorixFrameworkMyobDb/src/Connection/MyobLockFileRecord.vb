Imports System.IO
Imports System.Net
Imports Cyvorix.Framework.MyobDb.Common

Namespace Connection
''' <summary>
''' Holds one lock file record; the constructor accepts only a raw record of exactly 50 bytes.
''' </summary>
Public Class MyobLockFileRecord
    Private _Username As String
    Private _TcpIpNetworkAddress As IPEndPoint
    Private _NetBiosNetworkAddress As String
    Private _Protocol As MyobConnectionNetworkProtocolEnum
    Private _IsSingleUser As Boolean
    Private _IsNullRecord As Boolean

    Private _LockFile As MyobLockFile

    ''' <summary>
    ''' Any array whose length is not 50 is rejected. For example, a 49-byte array raises an
    ''' ArgumentOutOfRangeException whose message states the 49. A Nothing array fails when Length
    ''' is read, before the check.
    ''' </summary>
    Public Sub New(ByVal record() As Byte)
        ' check # bytes
        ' else throw exception
        If record.Length <> 50 Then
            Throw New ArgumentOutOfRangeException("record", "The record byte array must be the length of an Myob lock file record (50 bytes), this record was " & record.Length.ToString() & " bytes.")
        End If
    End Sub

    ''' <summary>
    ''' Maps each protocol to its numeric code: NotSet 0, Netbios 1, TCPIP 2, NoNetwork 3.
    ''' IntegerToProtocol must stay the exact inverse so that a value round-trips. Any other enum
    ''' value raises an ApplicationException.
    ''' </summary>
    Public Function ProtocolToInteger(ByVal protocol As MyobConnectionNetworkProtocolEnum) As Integer
        If protocol = MyobConnectionNetworkProtocolEnum.TCPIP Then
            Return 2
        ElseIf protocol = MyobConnectionNetworkProtocolEnum.NoNetwork Then
            Return 3
        ElseIf protocol = MyobConnectionNetworkProtocolEnum.NotSet Then
            Return 0
        ElseIf protocol = MyobConnectionNetworkProtocolEnum.Netbios Then
            Return 1
        Else
            Throw New ApplicationException("Unexpected protocol: " & protocol.ToString())
        End If
    End Function

    Public Function IntegerToProtocol(ByVal protocol As Integer) As MyobConnectionNetworkProtocolEnum
        ' Codes outside 0 to 3, such as -1 or 4, are refused here with an ArgumentException before
        ' the mapping below is reached.
        If protocol < 0 OrElse protocol > 3 Then
            Throw New ArgumentException("The protocol number must be between 0 and 3, " & protocol.ToString() & " was specified.", "protocol")
        End If

        If protocol = 0 Then
            Return MyobConnectionNetworkProtocolEnum.NotSet
        ElseIf protocol = 1 Then
            Return MyobConnectionNetworkProtocolEnum.Netbios
        ElseIf protocol = 2 Then
            Return MyobConnectionNetworkProtocolEnum.TCPIP
        ElseIf protocol = 3 Then
            Return MyobConnectionNetworkProtocolEnum.NoNetwork
        Else
            Throw New ApplicationException("Unexpected protocol number: " & protocol.ToString())
        End If
    End Function

End Class
End Namespace
