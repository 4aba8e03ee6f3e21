''' <summary>
''' Reads and saves the licence configuration through the two given delegates.
''' </summary>
Public Class DelegateConfigurationReaderWriter
    Implements ILicenseConfigurationReaderWriter

    ''' <summary>
    ''' Neither delegate is checked here; a Nothing delegate shows up as a NullReferenceException at
    ''' the first Load or Save call.
    ''' </summary>
    Private ReadOnly _Reader As Func(Of ILicenseConfiguration)
    Private ReadOnly _Writer As Action(Of ILicenseConfiguration)

    Public Sub New(reader As Func(Of ILicenseConfiguration), writer As Action(Of ILicenseConfiguration))
        _Reader = reader
        _Writer = writer
    End Sub

    ''' <summary>
    ''' Whatever the reader gives back is passed on unchanged, Nothing included, which
    ''' LicenseValidator turns into the default invalid result.
    ''' </summary>
    Public Function Load() As ILicenseConfiguration Implements ILicenseConfigurationReaderWriter.Load
        Return _Reader()
    End Function

    Public Sub Save(config As ILicenseConfiguration) Implements ILicenseConfigurationReaderWriter.Save
        _Writer(config)
    End Sub

End Class
