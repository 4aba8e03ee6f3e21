' Tallies the outcome of a write run: counts of successful records, skipped records and warnings,
' plus collections of errors and warnings. The public constructor sets all of these at once. Add
' then merges another result into this one, so results from several runs can be combined into one
' total.
Namespace Connection

    Public Class MyobWriteLogFileInfo
        ''' <summary>
        ''' Being private, this constructor leaves the public one as the only way in, so an error
        ''' collection is always supplied.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Sub New(ByVal oSuccessfulRecordsCount As Integer, ByVal oSkippedRecordsCount As Integer, ByVal oWarningsCount As Integer, ByVal oErrorCollection As WriteModel.MyobErrorCollection, ByVal oWarningCollection As WriteModel.MyobErrorCollection)
            ' Only the error collection is rejected when Nothing; a warning collection of Nothing
            ' keeps the initial empty collection.
            If IsNothing(oErrorCollection) Then Throw New ArgumentNullException("oErrorCollection")
            _SuccessfulRecordsCount = oSuccessfulRecordsCount
            _SkippedRecordsCount = oSkippedRecordsCount
            _WarningsCount = oWarningsCount
            _ErrorCollection = oErrorCollection
            If Not IsNothing(oWarningCollection) Then _WarningCollection = oWarningCollection
        End Sub

        ''' <summary>
        ''' The zero defaults are always replaced by the public constructor's arguments.
        ''' </summary>
        Private _SuccessfulRecordsCount As Integer = 0
        Public ReadOnly Property SuccessfulRecordsCount() As Integer
            Get
                Return _SuccessfulRecordsCount
            End Get
        End Property

        Private _SkippedRecordsCount As Integer = 0
        Public ReadOnly Property SkippedRecordsCount() As Integer
            Get
                Return _SkippedRecordsCount
            End Get
        End Property

        Private _WarningsCount As Integer = 0
        Public ReadOnly Property WarningsCount() As Integer
            Get
                Return _WarningsCount
            End Get
        End Property

        Private _ErrorCollection As New WriteModel.MyobErrorCollection
        Public ReadOnly Property ErrorCollection() As WriteModel.MyobErrorCollection
            Get
                Return _ErrorCollection
            End Get
        End Property

        ''' <summary>
        ''' This empty collection stays in place when the constructor receives Nothing for warnings,
        ''' so WarningCollection is never Nothing.
        ''' </summary>
        Private _WarningCollection As New WriteModel.MyobErrorCollection
        Public ReadOnly Property WarningCollection() As WriteModel.MyobErrorCollection
            Get
                Return _WarningCollection
            End Get
        End Property

        ''' <summary>
        ''' Sums counts field by field, e.g. 3 successful and 1 skipped here plus 2 and 0 there
        ''' gives 5 and 1; the other instance is only read.
        ''' </summary>
        Public Sub Add(ByVal oMyobWriteLogFileInfo As MyobWriteLogFileInfo)
            If IsNothing(oMyobWriteLogFileInfo) Then Throw New ArgumentNullException("oMyobWriteLogFileInfo")
            _SuccessfulRecordsCount += oMyobWriteLogFileInfo.SuccessfulRecordsCount
            _SkippedRecordsCount += oMyobWriteLogFileInfo.SkippedRecordsCount
            _WarningsCount += oMyobWriteLogFileInfo.WarningsCount
            ' Items are appended after the existing ones, in the other's enumeration order, with
            ' no duplicate check.
            For Each oMyobError As WriteModel.MyobError In oMyobWriteLogFileInfo.ErrorCollection
                _ErrorCollection.Add(oMyobError)
            Next
            For Each oMyobError As WriteModel.MyobError In oMyobWriteLogFileInfo.WarningCollection
                _WarningCollection.Add(oMyobError)
            Next
        End Sub


    End Class

End Namespace
