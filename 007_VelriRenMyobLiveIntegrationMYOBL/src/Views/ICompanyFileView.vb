' Contract the company-file presenter drives: it reads CompanyFile and SelectedLibraryFile, and
' pushes results through the write-only properties and SetLibraryFilesSingleStatus.
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports MYOB.AccountRight.SDK.Contracts

Namespace Views
Public Interface ICompanyFileView

#Region "[Properties]"

    Property Name() As String

    Property IsDirty() As Boolean

    Property CompanyFile() As MyobCompanyFile

    WriteOnly Property MyobVersions() As List(Of MyobVersion)

    WriteOnly Property FilesInLibrary() As List(Of CompanyFile)

    ''' <summary>
    ''' Passed to the connection service when the presenter connects to MYOB.
    ''' </summary>
    ReadOnly Property SelectedLibraryFile() As CompanyFile

    WriteOnly Property ShowBusySearchingForCompanyFiles() As Boolean
#End Region

#Region "[Events]"

    Event MyobFileSaved As EventHandler
    Event MyobFileCancelled As EventHandler
#End Region

#Region "[Methods]"

    Sub SetLibraryFilesSingleStatus(message As String)
#End Region

End Interface
End Namespace
