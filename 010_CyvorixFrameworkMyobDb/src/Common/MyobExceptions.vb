Imports System.Runtime.Serialization
Imports Cyvorix.Framework.MyobDb.Connection

Namespace Common

    ''' <summary>
    ''' The base of every error this library raises about MYOB.
    ''' </summary>
    <Serializable()> _
    Public Class MyobException
        Inherits ApplicationException

        ''' <summary>
        ''' Message-only constructor; every subclass below that takes just a message chains to it,
        ''' so the message ends up in Exception.Message.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Keeps the caught error as InnerException, so the lower-level failure and its stack trace
        ''' stay reachable from the MYOB error.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        ''' <summary>
        ''' Serialization constructor: restores the base Exception state from the SerializationInfo
        ''' when a serialized MyobException is read back.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' A write left at least one record failed; the connection's error lists tell which.
    ''' </summary>
    <Serializable()> _
    Public Class MyobDataException
        Inherits MyobException

        ''' <summary>
        ''' Carries only a message; the failed records are not copied into the exception.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobValidationException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps a lower-level error as InnerException while reporting it as a validation failure.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobSchemaXmlException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobStrongTypingException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' The driver or company file is older than an operation needs; CompanyFileInfo tells which
    ''' file, when known.
    ''' </summary>
    <Serializable()> _
    Public Class MyobVersionException
        Inherits MyobException

        ''' <summary>
        ''' Marked NonSerialized, so the company file details are left out when the exception is
        ''' serialized.
        ''' </summary>
        <NonSerialized()> Private _CompanyFileInfo As MyobCompanyFileInfo

        ''' <summary>
        ''' With this constructor CompanyFileInfo stays Nothing, which is how "file not known" shows
        ''' up to callers.
        ''' </summary>
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Keeps a reference to the given file info, not a copy; Nothing is accepted and reads back
        ''' as Nothing.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal companyFileInfo As MyobCompanyFileInfo)
            MyBase.New(message)
            _CompanyFileInfo = companyFileInfo
        End Sub

        ''' <summary>
        ''' Nothing when the message-only constructor was used.
        ''' </summary>
        Public ReadOnly Property CompanyFileInfo() As MyobCompanyFileInfo
            Get
                Return _CompanyFileInfo
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The connection properties could not make a connection string; ConnectionProperties holds them.
    ''' </summary>
    <Serializable()> _
    Public Class MyobConnectionStringException
        Inherits MyobException

        ''' <summary>
        ''' Marked NonSerialized, so the properties object is not written when the exception is
        ''' serialized.
        ''' </summary>
        <NonSerialized()> Private _ConnectionProperties As IMyobConnectionProperties

        ''' <summary>
        ''' Keeps a reference to the properties that failed, so a handler can inspect the exact
        ''' values that produced the error.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal connectionProperties As IMyobConnectionProperties)
            MyBase.New(message)
            _ConnectionProperties = connectionProperties
        End Sub

        Public ReadOnly Property ConnectionProperties() As IMyobConnectionProperties
            Get
                Return _ConnectionProperties
            End Get
        End Property
    End Class

    <Serializable()> _
    Public Class MyobBackupException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobExpectedApplicationTypeException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobLockFileException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobImportException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        ''' <summary>
        ''' Wraps the error that stopped the import as InnerException.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobImportLockException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    <Serializable()> _
    Public Class MyobHistoricalParentChildException
        Inherits MyobException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
