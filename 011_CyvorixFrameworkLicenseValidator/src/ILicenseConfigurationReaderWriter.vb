''' <summary>
''' Loads and saves the configuration; Load may return Nothing, which callers handle.
''' </summary>
Public Interface ILicenseConfigurationReaderWriter

    Function Load() As ILicenseConfiguration

    Sub Save(config As ILicenseConfiguration)

End Interface        ' ILicenseConfigurationReaderWriter
