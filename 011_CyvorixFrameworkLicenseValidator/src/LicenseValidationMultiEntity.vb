''' <summary>
''' Represents a Myob serial validation result.
''' </summary>
<Serializable()>
Public NotInheritable Class LicenseValidationMultiEntity(Of T)

    ''' <summary>
    ''' XmlSerializer stores these public properties as the encrypted cached result. Renaming
    ''' one leaves that field at its default when an older cached value is read.
    ''' </summary>
    Private _IsValid As Boolean
    ''' <summary>
    ''' Gets or sets the validation result.
    ''' </summary>
    ''' <value>The validation result.</value>
    ''' <returns>The validation result.</returns>
    Public Property IsValid As Boolean

        Get
            Return _IsValid
        End Get

        Set(value As Boolean)
            _IsValid = value
        End Set

    End Property

    Private _ExpiryDateUtc As DateTime
    ''' <summary>
    ''' Gets or sets the date and time (in UTC) that the licence expires/expired.
    ''' </summary>
    ''' <value>The licence expiry date and time in UTC.</value>
    ''' <returns>The licence expiry date and time in UTC.</returns>
    Public Property ExpiryDateUtc As DateTime
        Get
            Return _ExpiryDateUtc
        End Get
        Set(value As DateTime)
            _ExpiryDateUtc = value
        End Set
    End Property

    Private _NextCheckDateUtc As DateTime
    ''' <summary>
    ''' Gets or sets the next date and time (in UTC) to verify the validity of the Myob serial.
    ''' </summary>
    ''' <value>The next validation check date and time in UTC.</value>
    ''' <returns>The next validation check date and time in UTC.</returns>
    Public Property NextCheckDateUtc As DateTime
        Get
            Return _NextCheckDateUtc
        End Get
        Set(value As DateTime)
            _NextCheckDateUtc = value
        End Set
    End Property

    Private _LicenseKey As T
    ''' <summary>
    ''' Gets or sets the Myob serial that this result applies to.
    ''' </summary>
    ''' <value>The Myob serial.</value>
    ''' <returns>The Myob serial.</returns>
    Public Property LicenseKey As T
        Get
            Return _LicenseKey
        End Get
        Set(value As T)
            _LicenseKey = value
        End Set
    End Property

    Private _Multi As Boolean
    ''' <summary>
    ''' Serialised with the rest, but not part of Equals or GetHashCode.
    ''' </summary>
    Public Property IsMultiConfig As Boolean
        Get
            Return _Multi
        End Get
        Set(value As Boolean)
            _Multi = value
        End Set
    End Property

    Overrides Function Equals(obj As Object) As Boolean
        ' An exact type match is required, which is consistent with NotInheritable.
        If obj Is Nothing OrElse obj.GetType() IsNot GetType(LicenseValidationMultiEntity(Of T)) Then
            Return False
        End If

        Return Equals(CType(obj, LicenseValidationMultiEntity(Of T)))
    End Function

    Overloads Function Equals(ByVal other As LicenseValidationMultiEntity(Of T)) As Boolean
        ' IsMultiConfig is not compared. Object.Equals uses T's own Equals, and two Nothing
        ' keys count as equal.
        If other Is Nothing OrElse
                other._ExpiryDateUtc <> _ExpiryDateUtc OrElse
                other._NextCheckDateUtc <> _NextCheckDateUtc OrElse
                other._IsValid <> _IsValid OrElse
                Not Object.Equals(other._LicenseKey, _LicenseKey) Then
            Return False
        End If

        Return True
    End Function

    Overrides Function GetHashCode() As Integer
        ' Uses the same fields as Equals, so equal results hash alike. Setting any of these
        ' properties changes the hash.
        Return &H6A62C0B Xor
            GetType(LicenseValidationMultiEntity(Of T)).GetHashCode() Xor
            _ExpiryDateUtc.GetHashCode() Xor
            _IsValid.GetHashCode() Xor
            _NextCheckDateUtc.GetHashCode() Xor
            If(_LicenseKey Is Nothing, 0, _LicenseKey.GetHashCode())

    End Function

End Class
