Imports Cyvorix.Framework.MyobDb.Import

Namespace Import
#Region " SynchronisationErrorCollection "

    ''' <summary>
    ''' A type-safe collection of Cyvorix.Framework.MyobDb.Import.SyncrhonisationError objects.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SynchronisationErrorCollection : Inherits CollectionBase

#Region " Accessors "

        ''' <summary>
        ''' Gets or sets the SynchronisationError at the specified index.
        ''' </summary>
        ''' <param name="index">The index of the SynchronisationError to get or set.</param>
        ''' <value>The SyncrhonisationError to set.</value>
        ''' <returns>The SynchronisationError at the specified index.</returns>
        Public Default Property Item(ByVal index As Integer) As SynchronisationError
            Get
                ' The getter and setter pass values straight through to the list. Unlike Add,
                ' Insert and this setter do not reject Nothing.
                Return List.Item(index)
            End Get
            Set(ByVal value As SynchronisationError)
                List.Item(index) = value
            End Set
        End Property

#End Region
#Region " Members "

        ''' <summary>
        ''' Adds a SynchronisationError to the collection.
        ''' </summary>
        ''' <param name="syncError">The SyncrhonisationError to add.</param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal syncError As SynchronisationError)
            ' Rejecting Nothing here keeps null entries out of the list for callers that enumerate
            ' it.
            If syncError Is Nothing Then
                Throw New ArgumentNullException("syncError")
            End If

            List.Add(syncError)
        End Sub

        ''' <summary>
        ''' Adds the contents of a SynchronisationErrorCollection to this collection.
        ''' </summary>
        ''' <param name="syncErrorCollection">A SynchronisationErrorCollection whose contents
        ''' should be added to this collection.</param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal syncErrorCollection As SynchronisationErrorCollection)
            If syncErrorCollection Is Nothing Then
                Throw New ArgumentNullException("syncErrorCollection")
            End If

            ' Items are added by reference, so both collections then share the same
            ' SynchronisationError objects. Passing this collection to itself throws
            ' InvalidOperationException, because the list changes while it is being enumerated.
            Dim sr As SynchronisationError
            For Each sr In syncErrorCollection
                List.Add(sr)
            Next
        End Sub

        Public Sub Remove(ByVal syncError As Table)
            List.Remove(syncError)
        End Sub

        Public Sub Remove(ByVal syncError As SynchronisationError)
            List.Remove(syncError)
        End Sub

        ''' <summary>
        ''' Inserts the user at the specified index.
        ''' </summary>
        ''' <param name="index">The index at which to insert member.</param>
        ''' <param name="syncError">The user to insert into the collection.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal syncError As SynchronisationError)
            ' The index must lie between 0 and Count inclusive, or the underlying list throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, syncError)
        End Sub

        ''' <summary>
        ''' Determines if the specified user exists in the collection.
        ''' </summary>
        ''' <param name="syncError">The user whose existence should be tested.</param>
        ''' <returns>True if the given user exists in the collection, otherwise false.</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal syncError As SynchronisationError) As Boolean
            ' SynchronisationError does not override Equals, so this matches by reference. A
            ' different instance with the same field values is not found.
            Return List.Contains(syncError)
        End Function

        ''' <summary>
        ''' Returns the index of the given user in the collection.
        ''' </summary>
        ''' <param name="syncError">The user to search for.</param>
        ''' <returns>The index of the user in the collection or -1 if not found.</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal syncError As SynchronisationError) As Integer
            ' This uses the same reference comparison as Contains. With duplicates, the first
            ' index is returned.
            Return List.IndexOf(syncError)
        End Function

#End Region
    End Class

#End Region

#Region " SynchronisationError "

    ''' <summary>
    ''' Contains error details when synchronisation between a MYOB file and the database
    ''' has not happened succesfully.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SynchronisationError

#Region " Constructor "

        ''' <summary>
        ''' Creates a new SynchronisationError instance.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Creates a new SynchronisationError instance.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal companyFileID As Integer, ByVal tableName As String, ByVal rowID As String, _
            ByVal uniqueID As String, ByVal description As String)

            ' Set the properies
            Me.CompanyFileID = companyFileID
            ' Arguments are stored as given, so a Nothing string stays Nothing rather than
            ' becoming String.Empty.
            Me.TableName = tableName
            Me.RowID = rowID
            Me.UniqueID = uniqueID
            Me.Description = description
        End Sub

#End Region 'Region " Constructor "
#Region " Properties "

        ''' <summary>
        ''' These defaults apply to the parameterless constructor. A blank error has CompanyFileID 0
        ''' and empty strings, never Nothing.
        ''' </summary>
        Private _CompanyFileID As Integer = 0
        Private _TableName As String = String.Empty
        Private _RowID As String = String.Empty
        Private _UniqueID As String = String.Empty
        Private _Description As String = String.Empty

#Region " Accessors "

        ''' <summary>
        ''' Gets or sets the Company FileID with the error.
        ''' </summary>
        ''' <value>The Company File ID.</value>
        ''' <returns>The Company File ID.</returns>
        Public Property CompanyFileID() As Integer
            Get
                Return _CompanyFileID
            End Get
            Set(ByVal value As Integer)
                _CompanyFileID = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the name of the database table we are synchronising with
        ''' the MYOB file.
        ''' </summary>
        ''' <value>The name of the database table.</value>
        ''' <returns>The name of the database table.</returns>
        Public Property TableName() As String
            Get
                Return _TableName
            End Get
            Set(ByVal value As String)
                _TableName = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the database row id that failed to be synchronised.
        ''' </summary>
        ''' <value>The id for the table row that failed synchronisation.</value>
        ''' <returns>The id of the database table row with the error.</returns>
        Public Property RowID() As String
            Get
                Return _RowID
            End Get
            Set(ByVal value As String)
                _RowID = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the unique id of the record on the MYOB file
        ''' that failed synchronisation.
        ''' </summary>
        ''' <value>The unique identifier of the MYOB record with the error.</value>
        ''' <returns>The unique id of the MYOB file record with the error.</returns>
        Public Property UniqueID() As String
            Get
                Return _UniqueID
            End Get
            Set(ByVal value As String)
                _UniqueID = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the error description message.
        ''' </summary>
        ''' <value>The descriptive error message.</value>
        ''' <returns>The error message.</returns>        
        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(ByVal value As String)
                _Description = value
            End Set
        End Property

#End Region 'Region " Accessors "

#End Region 'Region " Properties "

    End Class

#End Region 'Region " SynchronisationError "

End Namespace
