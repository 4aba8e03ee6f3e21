' Collects MyobRecord objects for a write engine and returns them as an array. By default the
' array is grouped by each table's InsertOrder, so records from lower-order tables come first.
' Records enter through the Add methods, which all go through AddRecord, and leave through the
' Records property; nothing is written to the database here. Equality and hashing treat the queue
' as an unordered multiset, so two queues holding the same records in a different order compare
' equal and hash alike.
Option Strict On
Option Explicit On
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports System.Runtime.InteropServices

Namespace WriteModel

    ''' <summary>
    ''' A <see cref="MyobWriteQueue" /> allows you to append one or more <see cref="MyobRecord" /> objects that 
    ''' are to be written to the MYOB database using a <see cref="WriteModel.MyobWriteEngine" />
    ''' </summary>
    <Serializable(), GuidAttribute("AB43B024-5CF9-4be5-83E4-43E2EA492F70"), ClassInterfaceAttribute(ClassInterfaceType.AutoDual), ComVisibleAttribute(True)> _
    Public Class MyobWriteQueue


#Region " Variables "

        ''' <summary>
        ''' When True, Records groups the records by table InsertOrder; when False, it returns them
        ''' in the order they were added.
        ''' </summary>
        Private _OrderWrites As Boolean = True
        ''' <summary>
        ''' Keeps records in insertion order. Duplicates are allowed because AddRecord does no
        ''' check, so a record added twice appears twice in Records and counts twice in Count.
        ''' </summary>
        Private _Records As New ArrayList
        Private _Tag As Object

#End Region

#Region " Public Methods"

        ''' <summary>
        ''' Every Add overload goes through this method, so a rule placed here applies to all of
        ''' them.
        ''' </summary>
        Public Sub AddRecord(ByVal record As MyobRecord)
            _Records.Add(record)
        End Sub

        Public Sub AddRecords(ByVal records As MyobRecordCollection)
            For Each record As MyobRecord In records
                AddRecord(record)
            Next
        End Sub

        Public Sub AddRecords(ByVal records As MyobRecord())
            For Each record As MyobRecord In records
                AddRecord(record)
            Next
        End Sub

        Public Sub AddTable(ByVal table As MyobTable)
            For Each record As MyobRecord In table.Rows
                AddRecord(record)
            Next
        End Sub

        Public Sub ClearRecords()
            _Records.Clear()
        End Sub

        ''' <summary>
        ''' ArrayList.Remove deletes only the first matching entry, compared with Equals. A record
        ''' that is not in the queue is ignored without error.
        ''' </summary>
        Public Sub RemoveRecord(ByVal record As MyobRecord)
            _Records.Remove(record)
        End Sub

#End Region

#Region " Properties "

        Public Property OrderWrites() As Boolean
            Get
                Return _OrderWrites
            End Get
            Set(ByVal value As Boolean)
                _OrderWrites = value
            End Set
        End Property

        ''' <summary>
        ''' Returns all of the MyobRecords currently in the write queue. This is not dependant on the <see cref="WriteModel.MyobRecord.TransactionStatus" />
        ''' of the records being passed to the <see cref="WriteModel.MyobWriteEngine" />
        ''' </summary>
        Public ReadOnly Property Records() As MyobRecord()
            Get
                Dim index As Integer
                ' Each pass i collects the records whose table has InsertOrder i, keeping queue
                ' order within the pass. For example, A (order 2), B (1) and C (2), added in that
                ' order, come back as B, A, C. An empty queue gives a maximum of 0 and an array of
                ' length zero.
                If _OrderWrites Then 'Order result by insert order...
                    'Step 1 - Instantiate the array in the correct size
                    Dim recs(_Records.Count - 1) As MyobRecord
                    Dim i As Integer
                    Dim maxTableInsertOrder As Integer = MaximumTableInsertOrder()
                    'Step 2 - Populate based on InsertOrder
                    For i = 1 To maxTableInsertOrder
                        For Each potentialRec As MyobRecord In _Records
                            If potentialRec.Table.TableInfo.InsertOrder = i Then
                                recs(index) = potentialRec
                                index += 1
                            End If
                        Next
                    Next
                    Return recs
                Else
                    ' A new array is built on every read, so changing the returned array does not
                    ' alter the queue.
                    Return CType(_Records.ToArray(GetType(MyobRecord)), MyobRecord())
                End If
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return _Records.Count
            End Get
        End Property

        Public Property Tag() As <MarshalAs(UnmanagedType.IUnknown)> Object
            Get
                Return _Tag
            End Get
            Set(ByVal Value As Object)
                _Tag = Value
            End Set
        End Property

        ''' <summary>
        ''' Gives the number of ordering passes that Records runs; it returns 0 for an empty queue.
        ''' </summary>
        Private Function MaximumTableInsertOrder() As Integer
            Dim max As Integer = 0
            For Each potentialRec As MyobRecord In _Records
                If potentialRec.Table.TableInfo.InsertOrder > max Then
                    max = potentialRec.Table.TableInfo.InsertOrder
                End If
            Next
            Return max
        End Function

#End Region

#Region " Overrides "

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Me.GetType IsNot obj.GetType Then
                Return False
            Else
                Dim comparisonQueue As MyobWriteQueue = CType(obj, MyobWriteQueue)
                'Start by comparing the count
                If comparisonQueue.Count <> Me.Count Then
                    Return False
                Else
                    'Counts are the same - make sure that all records are the same
                    Dim remaining As ArrayList = CType(_Records.Clone(), ArrayList)
                    For Each comparisonRecord As MyobRecord In comparisonQueue._Records
                        If Not remaining.Contains(comparisonRecord) Then
                            Return False
                        End If
                        remaining.Remove(comparisonRecord)
                    Next
                    'If the code gets this far then all objects must be equal
                    Return True
                End If
            End If
        End Function

        Public Overrides Function GetHashCode() As Integer
            Dim hash As Integer
            For Each o As Object In _Records
                ' XOR makes the hash independent of record order, which matches Equals. Two
                ' entries with equal hash codes cancel each other to zero.
                hash = hash Xor o.GetHashCode
            Next
            Return hash
        End Function

        Public Overrides Function ToString() As String
            Return ToString(False)
        End Function

        Public Overloads Function ToString(ByVal showAllColumnData As Boolean) As String
            Return ToString(showAllColumnData, False)
        End Function

        Public Overloads Function ToString(ByVal showAllColumnData As Boolean, ByVal showLineItemRows As Boolean) As String
            Dim output As New Text.StringBuilder
            For Each rec As MyobRecord In _Records
                output.AppendFormat("{0}:{1}", rec.Table.TableName, Environment.NewLine)
                ' Unless line items are requested, only the first record of a multi-line table is
                ' printed in full, and its later rows show a placeholder. Every record still gets
                ' its table-name line.
                If showLineItemRows = True OrElse Not rec.Table.TableInfo.MultiLine OrElse rec.IsFirstMultiLineRecord Then
                    output.AppendFormat("  {0}{1}", rec.ToString(showAllColumnData), Environment.NewLine)
                Else
                    output.AppendFormat("(line item record){0}", Environment.NewLine)
                End If
            Next
            Return output.ToString
        End Function

#End Region

    End Class

End Namespace
