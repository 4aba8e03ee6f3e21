''' <summary>
''' Represents a Myob serial validation result (single licence).
''' </summary>
<Serializable()>
Public NotInheritable Class LicenseValidationEntity(Of T)

    ''' <summary>
    ''' XmlSerializer stores these public properties as the encrypted cached result.
    ''' </summary>
    Public Property IsValid As Boolean
    Public Property ExpiryDateUtc As DateTime
    Public Property NextCheckDateUtc As DateTime
    Public Property LicenseKey As T

    ''' <summary>
    ''' Only an object of exactly this closed type can be equal, so an entity with another T never
    ''' matches.
    ''' </summary>
    Overrides Function Equals(obj As Object) As Boolean
        If obj Is Nothing OrElse obj.GetType() IsNot GetType(LicenseValidationEntity(Of T)) Then
            Return False
        End If

        Return Equals(CType(obj, LicenseValidationEntity(Of T)))
    End Function

    ''' <summary>
    ''' DateTime equality compares ticks and ignores Kind, so a UTC date and a local date with the
    ''' same ticks count as equal.
    ''' </summary>
    Overloads Function Equals(ByVal other As LicenseValidationEntity(Of T)) As Boolean
        Return other IsNot Nothing AndAlso
            other._ExpiryDateUtc = _ExpiryDateUtc AndAlso
            other._NextCheckDateUtc = _NextCheckDateUtc AndAlso
            other._IsValid = _IsValid AndAlso
            Object.Equals(other._LicenseKey, _LicenseKey)
    End Function

    ''' <summary>
    ''' Combines the same four fields that Equals compares, so equal entities always hash alike. A
    ''' Nothing key adds 0, and the type's hash is the same for every instance.
    ''' </summary>
    Overrides Function GetHashCode() As Integer
        Return GetType(LicenseValidationEntity(Of T)).GetHashCode() Xor
            _ExpiryDateUtc.GetHashCode() Xor
            _IsValid.GetHashCode() Xor
            _NextCheckDateUtc.GetHashCode() Xor
            If(_LicenseKey Is Nothing, 0, _LicenseKey.GetHashCode())
    End Function

End Class
