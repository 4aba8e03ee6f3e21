Namespace Import

    ''' <summary>
    ''' A consolidation set as the database describes it: the master company file, its children, the
    ''' tables kept in step and when that last happened.
    ''' </summary>
    Public Class Synchronisation

        Private _MasterCompanyFile As ConsolidationCompanyFile
        Private _ChildrenCompanyFiles As ConsolidationCompanyFileCollection
        Private _SynchronisationTables As SynchronisationTable()
        Private _DataAccess As ConsolidationDataAccess
        ''' <summary>
        ''' Never set by the constructor, so it reads DateTime.MinValue until
        ''' LastSynchronisationDateInternal is assigned.
        ''' </summary>
        Private _LastSynchronisationDate As DateTime
        Private _ProgressProxy As Cyvorix.Framework.ProgressProxy.ProgressProxy

        ''' <summary>
        ''' Only the master file is required; a Nothing master throws ArgumentNullException.
        ''' Children, tables and data access are stored as given, Nothing included.
        ''' </summary>
        Public Sub New(ByVal masterCompanyFile As ConsolidationCompanyFile, ByVal childrenCompanyFiles As ConsolidationCompanyFileCollection, ByVal synchronisationTables As SynchronisationTable(), ByVal dataAccess As ConsolidationDataAccess)
            If masterCompanyFile Is Nothing Then Throw New ArgumentNullException("masterCompanyFile")
            _MasterCompanyFile = masterCompanyFile
            _ChildrenCompanyFiles = childrenCompanyFiles
            _SynchronisationTables = synchronisationTables
            _DataAccess = dataAccess
        End Sub

        Public ReadOnly Property MasterCompanyFile() As ConsolidationCompanyFile
            Get
                Return _MasterCompanyFile
            End Get
        End Property

        Public ReadOnly Property ChildrenCompanyFiles() As ConsolidationCompanyFileCollection
            Get
                Return _ChildrenCompanyFiles
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored array itself, so changes a caller makes to its elements are seen by
        ''' this object too.
        ''' </summary>
        Public ReadOnly Property SynchronisationTables() As SynchronisationTable()
            Get
                Return _SynchronisationTables
            End Get
        End Property

        Public ReadOnly Property LastSynchronisationDate() As DateTime
            Get
                Return _LastSynchronisationDate
            End Get
        End Property

        ''' <summary>
        ''' Friend and write-only, so only code in this assembly can record a new date; code outside
        ''' it reads the value through LastSynchronisationDate.
        ''' </summary>
        Friend WriteOnly Property LastSynchronisationDateInternal() As DateTime
            Set(ByVal value As DateTime)
                _LastSynchronisationDate = value
            End Set
        End Property

        ''' <summary>
        ''' Not set by the constructor, so it is Nothing until a caller assigns one; it can be
        ''' replaced at any time.
        ''' </summary>
        Public Property ProgressProxy() As Cyvorix.Framework.ProgressProxy.ProgressProxy
            Get
                Return _ProgressProxy
            End Get
            Set(ByVal value As Cyvorix.Framework.ProgressProxy.ProgressProxy)
                _ProgressProxy = value
            End Set
        End Property

    End Class

End Namespace
