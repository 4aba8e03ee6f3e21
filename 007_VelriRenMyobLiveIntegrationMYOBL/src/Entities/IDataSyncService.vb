Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities

Namespace Entities
''' <summary>
''' Inherits IDisposable, so every implementation must also provide Dispose.
''' </summary>
Public Interface IDataSyncService
    Inherits IDisposable

    ''' <summary>
    ''' Takes no arguments and returns nothing, so any state it builds must live in the implementing
    ''' object.
    ''' </summary>
    Sub CacheMyobData()

    ''' <summary>
    ''' Unlike GetDownloadData, this also takes a DataEntityType, so callers choose tasks by entity
    ''' type as well as by company file.
    ''' </summary>
    Function GetUploadData(companyFile As MyobCompanyFile, entityType As DataEntityType) As List(Of CompanyFileTask)

    Function GetDownloadData(companyFile As MyobCompanyFile) As List(Of CompanyFileTask)

    ''' <summary>
    ''' Works on one CompanyFileTask at a time, the same element type the lists above hold.
    ''' </summary>
    Sub UploadToDataLine(task As CompanyFileTask, companyFile As MyobCompanyFile)

    Sub DownloadToMyob(task As CompanyFileTask, companyFile As MyobCompanyFile)

    Sub OpenMyobConnection()

End Interface
End Namespace
