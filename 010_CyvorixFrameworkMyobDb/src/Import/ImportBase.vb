Imports System.Data.Odbc
Imports System.Text
Imports Cyvorix.Framework.MyobDb.Connection
Imports System.Data.SqlClient
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.ProgressProxy

Namespace Import
''' <summary>
''' Common base for import jobs. It holds source, target, tables and progress, and leaves Delete,
''' Import, PurgeAll and the column list to derived classes.
''' </summary>
Public MustInherit Class ImportBase
    Implements IImport

#Region "fields"
    ''' <summary>
    ''' Typed as Object because either a DataSet or a connection is accepted. The setters enforce
    ''' the allowed types.
    ''' </summary>
    Private _Source As Object
    Private _Target As Object
    Private _Progress As Cyvorix.Framework.ProgressProxy.ProgressProxy
    Protected _Tables As New TableCollection
    Protected _Logger As log4net.ILog
#End Region

    ''' <summary>
    ''' Tries to initialise Log4Net
    ''' </summary>
    Shared Sub New()
        ' Runs once per application domain before the type is first used, so log4net is set up
        ' before any logger is fetched.
        Dim initLog4net As New InitialiseLog4net()
        initLog4net.Initialise()
    End Sub

    ''' <summary>
    ''' Creates a new instance of the ImportBase class.
    ''' </summary>
    Public Sub New()
        _Logger = log4net.LogManager.GetLogger("Cyvorix.Framework.MyobDb.Import")
    End Sub

#Region "required abstract methods and properties"

    ''' <summary>
    ''' This inheriting object contains the list of Table objects and defines what to import.
    ''' </summary>
    ''' <remarks>See the TableCollection class for details.</remarks>
    Public ReadOnly Property Tables() As TableCollection Implements IImport.Tables
        Get
            Return _Tables
        End Get
    End Property

    ''' <summary>
    ''' Define the datasource to import data from.
    ''' </summary>
    ''' <remarks>
    ''' This should be a DataSet or a type that implements IMyobConnection.
    ''' </remarks>
    Public Property Source() As Object
        Get
            Return _Source
        End Get
        Set(ByVal Value As Object)
            If Value Is Nothing Then
                _Source = Nothing
            Else
                'check type. If Value Is Not a DataSet or MyobDb connection, throw invalid cast exception
                If Not TypeOf Value Is Data.DataSet AndAlso Not TypeOf Value Is Cyvorix.Framework.MyobDb.Connection.IMyobConnection Then
                    Throw New ArgumentException("Value must be of type DataSet or IMyobConnection")
                End If
                ' The hook runs before the field changes, so during an override the Source
                ' property still returns the old value. An exception from the hook leaves the old
                ' source in place. Assigning Nothing clears the source without calling the hook.
                OnSetSource(_Source, Value)
                _Source = Value
            End If
        End Set
    End Property

    Protected Overridable Sub OnSetSource(ByVal oldSource As Object, ByVal newSource As Object)
    End Sub

    ''' <summary>
    ''' Define the sql datasource to delete data from.
    ''' </summary>
    ''' <remarks>
    ''' This should be a DataSet, IDbConnection or 3rd party type that implements IDbConnection (i.e. SqlConnection).
    ''' </remarks>
    Public Property Target() As Object
        Get
            Return _Target
        End Get
        Set(ByVal Value As Object)
            If Value Is Nothing Then
                _Target = Nothing
            Else
                'check type. If Value Is Not a DataSet Or IDbConnection, throw invalid cast exception
                If Not TypeOf Value Is Data.DataSet AndAlso Not TypeOf Value Is IDbConnection Then
                    Throw New ArgumentException("Value must be of type DataSet or IDbConnection")
                End If
                ' Same order as Source: hook first, then assignment. Assigning Nothing skips the
                ' hook.
                OnSetTarget(_Target, Value)
                _Target = Value
            End If
        End Set
    End Property

    Protected Overridable Sub OnSetTarget(ByVal oldTarget As Object, ByVal newTarget As Object)
    End Sub

    ''' <summary>
    ''' Gets / sets the progress class. This can be used to display some indication of consolidation status back to the user interface.
    ''' </summary>
    Public Property Progress() As Cyvorix.Framework.ProgressProxy.ProgressProxy Implements IImport.Progress
        Get
            Return _Progress
        End Get
        Set(ByVal Value As Cyvorix.Framework.ProgressProxy.ProgressProxy)
            _Progress = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns the source column names in the order they are selected.
    ''' </summary>
    Protected MustOverride Function GetColumnsToImport(ByVal table As Table) As String()

    ''' <summary>
    ''' Called before a delete of the Target to allow the consumer of this class 
    ''' to delete any custom data or determine which companies will be imported.
    ''' </summary>
    ''' <remarks>This event is not fired for PurgeAll.</remarks>
    Public Event BeforeDataDelete(ByVal sender As Object, ByVal e As BeforeDataDeleteEventArgs)

    ''' <summary>
    ''' Called before a delete of the Target to allow the consumer of this class 
    ''' to delete any custom data or determine which companies will be imported.
    ''' </summary>
    ''' <param name="e">The arguments that allow/cancel the delete operation. Set e.Cancel to True to abort the delete.</param>
    ''' <remarks>This event is not fired for PurgeAll. This method raises the BeforeDataDelete event.</remarks>
    Protected Function OnBeforeDataDelete(ByRef e As BeforeDataDeleteEventArgs) As Boolean
        RaiseEvent BeforeDataDelete(Me, e)
        ' Handlers may change e.Result, and whatever the last handler leaves is returned. With no
        ' handler, the value set by the caller comes back unchanged.
        Return e.Result
    End Function

    ''' <summary>
    ''' Called after reading the MYOB datatable, before importing into the temp table.
    ''' Allows user code to modify data before import
    ''' </summary>
    ''' <param name="myobDatatable">A reference to the datatable read from the MYOB company file.</param>
    ''' <remarks>Inheriting classes that call MyBase.AfterImportSourceRead() are advised to call first.</remarks>
    Protected Overridable Sub AfterImportSourceRead(ByRef myobDatatable As System.Data.DataTable)
    End Sub

    ''' <summary>
    ''' Allows user code to modify delete SQL command for live table, before import into live.
    ''' </summary>
    ''' <param name="cmd">A reference to the delete command for the live table.</param>
    ''' <remarks>Inheriting classes that call MyBase.BeforeImportLiveDelete() are advised to call first.</remarks>
    Protected Overridable Sub BeforeImportLiveDelete(ByRef cmd As SqlCommand)
    End Sub

    ''' <summary>
    ''' Allows user code to modify delete SQL command for live table, before copy from temp into live.
    ''' </summary>
    ''' <param name="cmd">A reference to the insert command for the live table.</param>
    ''' <remarks>Inheriting classes that call MyBase.BeforeImportCopyTempToLive() are advised to call last.</remarks>
    Protected Overridable Sub BeforeImportCopyTempToLive(ByRef cmd As SqlCommand)
    End Sub


    ''' <summary>
    ''' Allows user code to modify delete SQL command for temp table, after importing into live.
    ''' </summary>
    ''' <param name="cmd">A reference to the delet command for temp table.</param>
    ''' <remarks>Inheriting classes that call MyBase.BeforeImportTempDelete() are advised to call last.</remarks>
    Protected Overridable Sub BeforeImportTempDelete(ByRef cmd As SqlCommand)
    End Sub


    ''' <summary>
    ''' Allows user code to modify delete SQL commands, before delete
    ''' </summary>
    ''' <param name="cmd">A reference to the delete command for live and temp tables in the loop.</param>
    ''' <remarks>Inheriting classes that call MyBase.BeforeDelete() are advised to call last.</remarks>
    Protected Overridable Sub BeforeDelete(ByRef cmd As SqlCommand)
    End Sub


    Public MustOverride Sub Delete() Implements IImport.Delete

    Public MustOverride Sub Import() Implements IImport.Import

    ''' <summary>
    ''' Deletes all data in the Target database.
    ''' </summary>
    ''' <remarks>
    ''' Done in an ordered loop to minimise perf loss due to cascade deleting.
    ''' </remarks>
    Public MustOverride Sub PurgeAll() Implements IImport.PurgeAll

    Protected Function CreateMyobSelectCommand(ByVal table As Table) As OdbcCommand
        Dim cmd As New OdbcCommand
        cmd.CommandType = CommandType.Text
        Dim cols As New StringBuilder
        Dim c As String
        For Each c In GetColumnsToImport(table)
            cols.Append(c)
            cols.Append(",")
        Next
        ' Drops the trailing comma: columns A and B give "SELECT A,B FROM T".
        If cols.Length > 1 Then
            'remove the trailing comma at the end of the col list
            cols.Remove(cols.Length - 1, 1)
        End If
        ' Column and table names are inserted as given, unquoted. The command has no connection,
        ' so the caller must attach one.
        cmd.CommandText = "SELECT " & cols.ToString() & " FROM " & table.MyobTableName
        Return cmd
    End Function

End Class
End Namespace
