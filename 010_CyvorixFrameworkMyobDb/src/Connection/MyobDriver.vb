' Lists the ODBC drivers installed on the machine whose driver DLL reports a matching vendor, and
' wraps each one as an immutable record of name, file version, file and driver-version category.
' GetMyobDrivers asks ODBCManager for every driver, reads the version resource of each DLL, maps
' the exact four-part file version to a MyobDriverVersion value and then sorts the list.
' GetMyobDriver runs that full scan again on each call. Equality, hashing and CompareTo are all
' keyed on the driver name with case ignored.
Imports System.IO

Imports Cyvorix.Framework.ODBCMngr
Imports Cyvorix.Framework.MyobDb.Common

Namespace Connection

    Public NotInheritable Class MyobDriver
        Implements IComparable(Of MyobDriver)
        Implements IEquatable(Of MyobDriver)
        Implements IEqualityComparer(Of MyobDriver)
        Implements ICloneable

#Region "Constants..."

        ''' <summary>
        ''' Set only by the Friend constructor, so code outside this assembly gets instances only
        ''' from the shared lookup methods.
        ''' </summary>
        Public ReadOnly Name As String
        Public ReadOnly FileVersion As Version
        Public ReadOnly File As FileInfo
        Public ReadOnly DriverVersion As MyobDriverVersion

#End Region 'Constants...

        Friend Sub New(ByVal name As String, ByVal fileVersion As Version, ByVal driverVersion As MyobDriverVersion, ByVal file As FileInfo)
            Me.Name = name
            Me.FileVersion = fileVersion
            Me.DriverVersion = driverVersion
            Me.File = file
        End Sub


        Public Enum SortBy
            NotSet
            VersionDesc
            VersionAsc
            DriverName
        End Enum

#Region "Shared Methods..."

        Public Shared Function GetMyobDrivers() As IEnumerable(Of MyobDriver)
            Return GetMyobDrivers(SortBy.NotSet)
        End Function 'GetMyobDrivers

        ''' <summary>
        ''' NotSet sorts the same way as VersionDesc, so the newest category comes first by default.
        ''' </summary>
        Public Shared Function GetMyobDrivers(ByVal sortBy As SortBy) As IEnumerable(Of MyobDriver)
            Dim listDrivers As New List(Of MyobDriver)

            Dim drivers As ODBCDriver() = ODBCManager.GetODBCDrivers
            For Each myDriver As ODBCDriver In drivers
                Dim driverVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(myDriver.GetDriverDLL)
                ' Drivers whose DLL has no company name are skipped, and the vendor test
                ' upper-cases that name before the substring match.
                If driverVersion.CompanyName IsNot Nothing AndAlso driverVersion.CompanyName.ToUpper.Contains("MYOB") Then

                    ' Built from the four numeric file-version parts rather than the version
                    ' string, so the equality tests below compare numbers.
                    Dim v As New Version(driverVersion.FileMajorPart, driverVersion.FileMinorPart, driverVersion.FileBuildPart, driverVersion.FilePrivatePart)
                    ' Stays None when the version matches none of the listed values, and such
                    ' drivers are still added to the list.
                    Dim myobVer As MyobDriverVersion = MyobDriverVersion.None

                    'Set the version
                    If v = New Version("6.0.0.14") Then
                        myobVer = MyobDriverVersion.Odbc614
                    ElseIf v = New Version("7.0.0.0") OrElse v = New Version("7.0.0.4") Then
                        myobVer = MyobDriverVersion.Odbc700
                    ElseIf v = New Version("7.0.9.0") OrElse v = New Version("7.0.10.0") Then
                        myobVer = MyobDriverVersion.Odbc709
                    ElseIf v = New Version("8.0.1.0") Then
                        myobVer = MyobDriverVersion.Odbc801
                    ElseIf v = New Version("8.1.3.0") Then
                        myobVer = MyobDriverVersion.Odbc813
                    ElseIf v = New Version("8.1.6.0") Then
                        myobVer = MyobDriverVersion.Odbc816
                    ElseIf v = New Version("9.0.3.0") OrElse v = New Version("9.0.4.0") OrElse _
                       v = New Version("9.0.7.0") Then
                        myobVer = MyobDriverVersion.Odbc901
                    ElseIf v = New Version("10.0.10.0") Then
                        myobVer = MyobDriverVersion.Odbc1010
                    End If

                    Dim d As New MyobDriver(myDriver.GetODBCDriverName, v, myobVer, New FileInfo(myDriver.GetDriverDLL))
                    listDrivers.Add(d)
                End If
            Next

            Select Case sortBy
                Case SortBy.NotSet, SortBy.VersionDesc
                    ' Sorts by the enum category, not by FileVersion, so drivers in the same
                    ' category have no set order among themselves.
                    listDrivers.Sort(AddressOf SortFunction_ByVersionNumberDesc)
                Case SortBy.VersionAsc
                    listDrivers.Sort(AddressOf SortFunction_ByVersionNumberAsc)
                Case SortBy.DriverName
                    listDrivers.Sort(AddressOf SortFunction_ByDriverName)
            End Select

            Return listDrivers
        End Function

        Private Shared Function SortFunction_ByVersionNumberAsc(ByVal d1 As MyobDriver, ByVal d2 As MyobDriver) As Integer
            Return d1.DriverVersion.CompareTo(d2.DriverVersion)
        End Function

        Private Shared Function SortFunction_ByVersionNumberDesc(ByVal d1 As MyobDriver, ByVal d2 As MyobDriver) As Integer
            ' Descending order comes from swapping the arguments to the ascending comparison.
            Return d2.DriverVersion.CompareTo(d1.DriverVersion)
        End Function

        Private Shared Function SortFunction_ByDriverName(ByVal d1 As MyobDriver, ByVal d2 As MyobDriver) As Integer
            ' Case-sensitive, culture-aware comparison, unlike the case-insensitive matching used
            ' by Equals and GetMyobDriver.
            Return d1.Name.CompareTo(d2.Name)
        End Function


        ''' <summary>
        ''' Returns the first case-insensitive name match in the default newest-first order, or
        ''' Nothing if no installed driver has that name.
        ''' </summary>
        Public Shared Function GetMyobDriver(ByVal driverName As String) As MyobDriver
            For Each driver As MyobDriver In GetMyobDrivers()
                If String.Equals(driver.Name, driverName, StringComparison.CurrentCultureIgnoreCase) Then
                    Return driver
                End If
            Next
            Return Nothing
        End Function

#End Region

#Region "IEqualityComparer(Of MyobDriver) Members..."

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If (obj Is Nothing) Then Return False
            ' Requires the exact runtime type before delegating to the typed overload.
            If (obj.GetType IsNot GetType(MyobDriver)) Then Return False
            Return Equals(CType(obj, MyobDriver))
        End Function

        Public Overloads Function Equals(ByVal other As MyobDriver) As Boolean Implements IEquatable(Of MyobDriver).Equals
            ' Only the name counts, so two drivers that differ only in letter case are equal even
            ' if their files or versions differ.
            Return other IsNot Nothing AndAlso String.Equals(Me.Name, other.Name, StringComparison.CurrentCultureIgnoreCase)
        End Function

        Public Overloads Function Equals(ByVal x As MyobDriver, ByVal y As MyobDriver) As Boolean Implements System.Collections.Generic.IEqualityComparer(Of MyobDriver).Equals
            ' Two Nothing arguments are equal, and exactly one Nothing is unequal. Otherwise it
            ' defers to the name comparison.
            If x Is Nothing And y Is Nothing Then
                Return True
            ElseIf x IsNot Nothing And y Is Nothing Then
                Return False
            ElseIf x Is Nothing And y IsNot Nothing Then
                Return False
            Else
                Return x.Equals(y)
            End If
        End Function

        ''' <summary>
        ''' Hashes the lower-cased name, so names that differ only in case give the same hash code.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Return GetHashCode(Me)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As MyobDriver) As Integer Implements IEqualityComparer(Of MyobDriver).GetHashCode
            Dim s As String = Me.Name.ToLower
            Dim t As Type = GetType(MyobDriver)

            Dim hash As Integer = _
                s.GetHashCode Xor _
                t.GetHashCode
            Return hash
        End Function

#End Region

#Region "IComparable(Of MyobDriver) Members..."

        Public Function CompareTo(ByVal other As MyobDriver) As Integer Implements IComparable(Of MyobDriver).CompareTo
            ' Orders by lower-cased name, matching the case-insensitive equality above.
            Return Me.Name.ToLower.CompareTo(other.Name.ToLower)
        End Function

#End Region

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
        Public Function ToStringDetail() As String
            Return String.Format("{0} - {1}, FileVersion: {2}, DriverVersion: {3}.", Me.Name, Me.File.FullName, Me.FileVersion, Me.DriverVersion)
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function
        Public Function Copy() As MyobDriver
            ' Creates a new Version from its string form and a new FileInfo from the full path, so
            ' the copy shares neither object with the source.
            Return New MyobDriver(Name, New Version(FileVersion.ToString), DriverVersion, New FileInfo(File.FullName))
        End Function
    End Class

End Namespace
