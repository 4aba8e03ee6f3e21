Imports System.Net

''' <summary>
''' Represents a Myob serial key.
''' </summary>
<Serializable()>
Public NotInheritable Class MyobSerialMulti

    ''' <summary>
    ''' Stays in use until Value is set. The parameterless constructor keeps it.
    ''' </summary>
    Private _Value As String = "QAZWSXEDCRFV"
    ''' <summary>
    ''' Gets or sets the value of this serial number.
    ''' </summary>
    ''' <value>The value of this serial number.</value>
    ''' <returns>The value of this serial number.</returns>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>value is null or empty.</para>
    ''' </exception>
    Public Property Value() As String

        Get
            Return _Value
        End Get

        Set(value As String)
            ' Nothing and empty are rejected before normalising, so the stored value is never
            ' Nothing.
            Validate(value)
            _Value = Process(value)
        End Set

    End Property

    ''' <summary>Creates a new MyobSerialMulti instance.</summary>
    Public Sub New()
        ' Sets the process-wide protocol to TLS 1.2. XmlSerializer also calls this constructor
        ' when it reads a cached entity.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    ''' <summary>Creates a new MyobSerialMulti instance.</summary>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>value is null or empty.</para>
    ''' </exception>
    Public Sub New(ByVal value As String)
        Validate(value)
        _Value = Process(value)
    End Sub

    Private Sub Validate(ByVal value As String)
        Dim temp As String

        If String.IsNullOrEmpty(value) Then
            Throw New ArgumentNullException("value")
        End If

        temp = Process(value)
    End Sub

    Private Function Process(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then Return value

        ' Only surrounding whitespace, hyphens and spaces are removed. For example, " AB-12 34
        ' " becomes "AB1234".
        Return value.Trim().Replace("-", String.Empty).Replace(" ", String.Empty)
    End Function

#Region "Overrides"

    Public Overrides Function ToString() As String
        Return _Value
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return GetType(MyobSerialMulti).GetHashCode() Xor _Value.GetHashCode()
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        ' Only an exact MyobSerialMulti matches.
        If obj Is Nothing OrElse obj.GetType() <> GetType(MyobSerialMulti) Then

            Return False

        End If

        Return Equals(DirectCast(obj, MyobSerialMulti))
    End Function

    Public Overloads Function Equals(other As MyobSerialMulti) As Boolean

        If other Is Nothing Then

            Return False

        End If

        ' Case is ignored under the current culture, so "ab12" equals "AB12".
        Return String.Equals(other._Value, _Value, System.StringComparison.CurrentCultureIgnoreCase)
    End Function

#End Region

End Class        ' MyobSerialMulti
