''' <summary>
''' Carries the details of one error as plain data: two identifiers, a title, a description, a
''' location string and the exception itself. The parameterless constructor leaves every field
''' Nothing, while the six-argument one fills all of them at once in the order ID, ERRID, Title,
''' Description, Location, ExceptionObj. Each property is an unchecked get and set over its field,
''' so any of the six may be Nothing at any time. The class itself neither logs, formats nor throws;
''' whatever receives an instance decides how to report it.
''' </summary>
Public Class ErrorHandler
    Private _ID As String
    Private _ERRID As String
    Private _Title As String
    Private _Description As String
    Private _Location As String
    Private _ExceptionObj As System.Exception

    Public Sub New()

    End Sub

    Public Sub New(ByVal ID As String, ByVal ERRID As String, ByVal Title As String, _
                   ByVal Description As String, ByVal Location As String, _
                   ByVal ExceptionObj As System.Exception)
        Me._ID = ID
        Me._ERRID = ERRID
        Me._Title = Title
        Me._Description = Description
        Me._Location = Location
        Me._ExceptionObj = ExceptionObj
    End Sub

    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property

    Public Property ERRID() As String
        Get
            Return _ERRID
        End Get
        Set(ByVal Value As String)
            _ERRID = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(ByVal Value As String)
            _Location = Value
        End Set
    End Property

    Public Property ExceptionObj() As System.Exception
        Get
            Return _ExceptionObj
        End Get
        Set(ByVal Value As System.Exception)
            _ExceptionObj = Value
        End Set
    End Property
End Class
