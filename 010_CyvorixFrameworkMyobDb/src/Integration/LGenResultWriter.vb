' Turns an array of write results into updates of existing database rows through LLBLGen. Each
' result marks its transaction row as answered with a success or failure code, and each error on
' it updates the matching record row with the error details. All updates are gathered in a
' UnitOfWork2 and, when requested, committed in one RepeatableRead transaction. Before calling
' Write, the caller must set MyobResults, the adapter and both entity factories, either directly
' or from an overriding InitialiseFromConfiguration; progress reporting is optional.
#Region " Imports "

Imports SD.LLBLGen.Pro.ORMSupportClasses


#End Region

Namespace Integration
    Public Class LGenResultWriter : Implements IExternalDbResultWriter

#Region " Properties "

        Private _Progress As Cyvorix.Framework.ProgressProxy.ProgressProxy
        Private _MyobResults() As Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject

        ''' <summary>
        ''' Created on the first Write when Nothing. Write(False) leaves the built updates here, so
        ''' a later committing Write sends them along with its own; only a committing run resets the
        ''' queue.
        ''' </summary>
        Private _DbQueue As UnitOfWork2
        ''' <summary>
        ''' Disposed in the commit Finally block of every committing Write, whether or not the
        ''' commit succeeds.
        ''' </summary>
        Protected _DataAdapter As IDataAccessAdapter
        ''' <summary>
        ''' Both factories must create EntityBase2 descendants, because Write casts with DirectCast
        ''' and sets fields by name. Transaction results need ID, ResponseReceived,
        ''' DateResponseReceived and TransferStateCode; record results need ID, IsError, ErrorType,
        ''' ErrorNumber and ErrorDescription.
        ''' </summary>
        Protected _TransactionEntityFactory As IEntityFactory2
        Protected _RecordResultEntityFactory As IEntityFactory2


#Region " Accessors "

        Public Property MyobResults() As WriteModel.MyobResultObject() Implements IExternalDbResultWriter.MyobResults
            Get
                Return _MyobResults
            End Get
            Set(ByVal value As WriteModel.MyobResultObject())
                _MyobResults = value
            End Set
        End Property

        Public Property Progress() As Cyvorix.Framework.ProgressProxy.ProgressProxy Implements IExternalDbResultWriter.Progress
            Get
                Return _Progress
            End Get
            Set(ByVal value As Cyvorix.Framework.ProgressProxy.ProgressProxy)
                _Progress = value
            End Set
        End Property

        Public Property DbQueue() As UnitOfWork2
            Get
                Return _DbQueue
            End Get
            Set(ByVal value As UnitOfWork2)
                _DbQueue = value
            End Set
        End Property

        Public Property DataAdapter() As IDataAccessAdapter
            Get
                Return _DataAdapter
            End Get
            Set(ByVal value As IDataAccessAdapter)
                _DataAdapter = value
            End Set
        End Property

        Public Property TransactionEntityFactory() As IEntityFactory2
            Get
                Return _TransactionEntityFactory
            End Get
            Set(ByVal value As IEntityFactory2)
                _TransactionEntityFactory = value
            End Set
        End Property

        Public Property RecordResultEntityFactory() As IEntityFactory2
            Get
                Return _RecordResultEntityFactory
            End Get
            Set(ByVal value As IEntityFactory2)
                _RecordResultEntityFactory = value
            End Set
        End Property

#End Region

#End Region 'Properties

#Region " IExternalDbResultWriter Implementation "

#Region " Classic Implementation "

        ''' <summary>
        ''' Implements IExternalDbResultWriter to override this routine
        ''' in classes inheriting from this one who would like to inplement
        ''' initialisation from classic configuration.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub InitialiseFromConfiguration() Implements IExternalDbResultWriter.InitialiseFromConfiguration
        End Sub

#End Region 'Region " Classic Implementation "

#Region " Nini Implementation "

        ''' <summary>
        ''' Implements IExternalDbResultWriter to override this routine
        ''' in classes inheriting from this one who would like to inplement
        ''' initialisation from nini configuration.
        ''' </summary>
        ''' <param name="configurationSection"></param>
        ''' <remarks></remarks>
        Public Overridable Sub InitialiseFromConfiguration(ByVal configurationSection As String) Implements IExternalDbResultWriter.InitialiseFromConfiguration
        End Sub

#End Region 'Region " Nini Implementation "

        Public Sub Write(ByVal commitToDb As Boolean)
            ' All four checks run before any progress status is registered, so a missing
            ' dependency throws without touching Progress.
            If _MyobResults Is Nothing Then
                Throw New InvalidOperationException("Unable to write Myob results to database: MyobResults property was not set.")
            End If

            If _DataAdapter Is Nothing Then
                Throw New InvalidOperationException("Unable to write Myob results to database: No DataAdapter has been set; you must call InitialiseFromConfiguration() before calling Write().")
            End If

            If _TransactionEntityFactory Is Nothing Then
                Throw New InvalidOperationException("Unable to write Myob results to database: No TransactionEntityFactory has been set; you must call InitialiseFromConfiguration() before calling Write().")
            End If

            If _RecordResultEntityFactory Is Nothing Then
                Throw New InvalidOperationException("Unable to write Myob results to database: No ResultRecordEntityFactory has been set; you must call InitialiseFromConfiguration() before calling Write().")
            End If

            ' The bound is the number of results, and Step is called once per result after its
            ' errors are queued, so three results give three steps.
            Dim ps As New ProgressProxy.BoundedProgressStatus(_Progress, Me.GetType.FullName & ".Write", _MyobResults.Length)
            If Not _Progress Is Nothing Then
                _Progress.Register(ps)
            End If

            Try
                If _DbQueue Is Nothing Then
                    _DbQueue = New UnitOfWork2()
                End If

                ps.Status = "Creating Myob result {Current} of {Last}."

                Dim transactionResult As EntityBase2
                Dim recordResult As EntityBase2
                For Each r As WriteModel.MyobResultObject In _MyobResults
                    'Creates new transaction result
                    transactionResult = DirectCast(_TransactionEntityFactory.Create, EntityBase2)
                    transactionResult.SetNewFieldValue("ID", CType(r.Tag, Integer))
                    ' Clearing IsNew after setting ID makes the save an update of the row with
                    ' that ID instead of an insert. Tag must convert to Integer.
                    transactionResult.IsNew = False
                    transactionResult.SetNewFieldValue("ResponseReceived", True)
                    transactionResult.SetNewFieldValue("DateResponseReceived", DateTime.Now)

                    ' A result with no errors gets "S"; a result with two errors gets "F" and
                    ' queues two record updates below.
                    If r.Errors.Count = 0 Then
                        transactionResult.SetNewFieldValue("TransferStateCode", Constants.TransferStateSuccess)
                    Else
                        transactionResult.SetNewFieldValue("TransferStateCode", Constants.TransferStateFailed)
                    End If

                    _DbQueue.AddForSave(transactionResult)

                    For Each recordError As WriteModel.MyobError In r.Errors
                        'Creates new transaction record result
                        recordResult = DirectCast(_RecordResultEntityFactory.Create, EntityBase2)
                        ' The ID comes from the record the error belongs to, so two errors on the
                        ' same record queue two updates of one row.
                        recordResult.SetNewFieldValue("ID", CType(recordError.Record.Tag, Integer))
                        recordResult.IsNew = False
                        recordResult.SetNewFieldValue("IsError", True)
                        ' ErrorType is stored as the text of recordError.Type.
                        recordResult.SetNewFieldValue("ErrorType", recordError.Type.ToString)
                        recordResult.SetNewFieldValue("ErrorNumber", recordError.Number)
                        recordResult.SetNewFieldValue("ErrorDescription", recordError.Description)

                        _DbQueue.AddForSave(recordResult)
                    Next

                    ps.Step()
                Next

                ' With commitToDb False, nothing reaches the database and the status stays at the
                ' build template.
                If commitToDb Then
                    ps.Status = "Writing results to database."

                    _DataAdapter.StartTransaction(Data.IsolationLevel.RepeatableRead, "MyobResultWrite")

                    ' The Finally runs whether or not either commit throws. The adapter is
                    ' disposed and the queue is cleared, so after a failure the queued updates are
                    ' gone.
                    Try
                        ' The queue is committed through the adapter inside the transaction just
                        ' started, and the adapter commit then finalises it.
                        _DbQueue.Commit(_DataAdapter)
                        _DataAdapter.Commit()
                    Finally
                        _DataAdapter.Dispose()
                        _DbQueue.Reset()
                    End Try

                    ps.Status = "Complete."
                End If

            Finally
                ' Completion is reported even when building or committing throws.
                If Not _Progress Is Nothing Then
                    _Progress.Complete(ps)
                End If
            End Try
        End Sub

        Public Sub Write() Implements IExternalDbResultWriter.Write
            ' The interface entry point always commits.
            Write(True)
        End Sub

#End Region 'IExternalDbResultWriter Implementation

    End Class
End Namespace
