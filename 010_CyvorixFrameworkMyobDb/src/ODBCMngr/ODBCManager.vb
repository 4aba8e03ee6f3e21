Imports Microsoft.Win32

Namespace Global.Cyvorix.Framework.ODBCMngr

    ''' <summary>
    ''' One ODBC driver registered on the machine: its name and the library file it loads.
    ''' </summary>
    Public Class ODBCDriver

        Private _Name As String
        Private _DriverDll As String

        Public Sub New(ByVal name As String, ByVal driverDll As String)
            _Name = name
            _DriverDll = driverDll
        End Sub

        Public Function GetODBCDriverName() As String
            Return _Name
        End Function

        Public Function GetDriverDLL() As String
            Return _DriverDll
        End Function

    End Class

    ''' <summary>
    ''' Reads the installed ODBC drivers from where the ODBC installer registers them
    ''' (SOFTWARE\ODBC\ODBCINST.INI under the local machine key).
    ''' </summary>
    Public NotInheritable Class ODBCManager

        Private Const OdbcInstKey As String = "SOFTWARE\ODBC\ODBCINST.INI"

        Private Sub New()
        End Sub

        Public Shared Function GetODBCDrivers() As ODBCDriver()
            Dim drivers As New List(Of ODBCDriver)
            Using inst As RegistryKey = Registry.LocalMachine.OpenSubKey(OdbcInstKey)
                If inst Is Nothing Then Return drivers.ToArray()
                Using names As RegistryKey = inst.OpenSubKey("ODBC Drivers")
                    If names Is Nothing Then Return drivers.ToArray()
                    For Each name As String In names.GetValueNames()
                        Using driverKey As RegistryKey = inst.OpenSubKey(name)
                            ' A listed driver without its own key or Driver value names no file, so it is left out.
                            If driverKey IsNot Nothing AndAlso driverKey.GetValue("Driver") IsNot Nothing Then
                                drivers.Add(New ODBCDriver(name, CStr(driverKey.GetValue("Driver"))))
                            End If
                        End Using
                    Next
                End Using
            End Using
            Return drivers.ToArray()
        End Function

    End Class

End Namespace
