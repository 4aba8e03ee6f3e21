' Decides whether values read from two database connections, a master and a child, agree.
' CompareFields is the entry point for single fields: it skips excluded fields, compares plain
' values directly, and sends foreign keys through lookup tables. Those tables are read whole from
' both connections by FetchLookupTableMappers and kept in _TableCache until Dispose clears it.
' CompareAddressRows compares all address rows of a card record as a group. The structures and the
' collection at the end hold table and field names and the cached master and child table pairs.
Imports Cyvorix.Framework.MyobDb.Mappings

Namespace Import
   Public Class LookupTableManager
      Implements IDisposable

      ''' <summary>
      ''' Makes Dispose do its clearing once; later calls do nothing.
      ''' </summary>
      Private disposed As Boolean = False

      Private _FieldLookupNames As IDictionary
      Private _MasterConnection As Connection.IMyobConnection
      Private _ChildConnection As Connection.IMyobConnection
      ''' <summary>
      ''' Stays Nothing when the two-argument constructor is used, so every logging call checks it
      ''' first.
      ''' </summary>
      Private _Logger As log4net.ILog
      ''' <summary>
      ''' Each table name is read from both connections only on first use. Later changes in either
      ''' database are not seen while its entry stays here.
      ''' </summary>
      Private _TableCache As New LookupTableMapperCollection

      ''' <summary>
      ''' Returns the live collection, not a copy, so callers can inspect or change what later
      ''' comparisons use.
      ''' </summary>
      Public ReadOnly Property TableCache() As LookupTableMapperCollection
         Get
            Return _TableCache
         End Get
      End Property

      Public Sub New(ByVal masterConnection As Connection.IMyobConnection, ByVal childConnection As Connection.IMyobConnection)
         If IsNothing(masterConnection) Then Throw New ArgumentNullException("Master connection constructor parameter cannot be null.")
         If IsNothing(childConnection) Then Throw New ArgumentNullException("Child connection constructor parameter cannot be null.")

         _MasterConnection = masterConnection
         _ChildConnection = childConnection
         _FieldLookupNames = LookupMappings.CreateLookupFields
      End Sub

      ''' <summary>
      ''' Only the connections are checked; a Nothing logger just turns logging off.
      ''' </summary>
      Public Sub New(ByVal masterConnection As Connection.IMyobConnection, ByVal childConnection As Connection.IMyobConnection, ByVal logger As log4net.ILog)
         If IsNothing(masterConnection) Then Throw New ArgumentNullException("Master connection constructor parameter cannot be null.")
         If IsNothing(childConnection) Then Throw New ArgumentNullException("Child connection constructor parameter cannot be null.")
         _MasterConnection = masterConnection
         _ChildConnection = childConnection
         _Logger = logger
         _FieldLookupNames = LookupMappings.CreateLookupFields
      End Sub

      ''' <summary>
      ''' Matches the master and child key values against the first column of the referenced lookup
      ''' table in each database, then compares the mapped columns of the two rows found. Two keys
      ''' therefore count as equal when the rows they point to agree, even if the key values
      ''' themselves differ.
      ''' </summary>
      Private Function CompareForeignKeyFields(ByVal masterField As Object, ByVal childField As Object, ByVal tableAndField As TableFieldNameDuple) As Boolean
         Dim childLookupRow As DataRow
         Dim strForeignKeyTableName As String = LookupMappings.GetLookupDatatableName(tableAndField)
         Dim lookupTables As LookupTableMapper = FetchLookupTableMappers(strForeignKeyTableName)

         ' A missing master row throws ArgumentException. A missing child row only logs and
         ' returns False.
         Dim masterLookupRow As DataRow = GetRowWithFirstFieldValue(masterField, lookupTables.MasterTable, True)
         childLookupRow = GetRowWithFirstFieldValue(childField, lookupTables.ChildTable, False)
         If childLookupRow Is Nothing Then
            If Not IsNothing(_Logger) Then
               _Logger.InfoFormat("Could not find an equivalent child row when comparing foreign key for field '{0}' of table '{1}'.", tableAndField.FieldName, tableAndField.TableName)
               _Logger.InfoFormat("Comparison attempted to lookup foreign key table '{0}'.", strForeignKeyTableName)
            End If
            Return False
         End If

         Return CompareLookupRows(masterLookupRow, childLookupRow, strForeignKeyTableName, lookupTables)
      End Function

      ''' <summary>
      ''' Checks run in order: an excluded field returns True, a non-empty master foreign key goes
      ''' through the lookup tables, and anything else uses masterField.Equals. masterField must not
      ''' be Nothing, because that call would throw.
      ''' </summary>
      Public Function CompareFields(ByVal masterField As Object, ByVal childField As Object, ByVal tableAndField As TableFieldNameDuple) As Boolean
         If LookupMappings.IsExcludedField(tableAndField) Then Return True

         'First check if field is a foreign key
         If LookupMappings.IsForeignKeyField(tableAndField) AndAlso Not LookupMappings.IsEmptyField(masterField) Then

            Return CompareForeignKeyFields(masterField, childField, tableAndField)

         Else
            'If the field is not a foreign key, compare values.
            Return masterField.Equals(childField)
         End If
      End Function

      ''' <summary>
      ''' Collects every Address row that shares the CardRecordID of each given row and requires
      ''' equal counts. It then pairs rows by Location and compares their mapped columns. Example:
      ''' both sides have 2 addresses, but one master Location has no child match, so intMatchedRows
      ''' is 1 and the result is False with "1/2" logged.
      ''' </summary>
      Public Function CompareAddressRows(ByVal masterRow As DataRow, ByVal childRow As DataRow) As Boolean
         If IsNothing(masterRow) Then Throw New ArgumentNullException("masterRow parameter is null.")
         If IsNothing(childRow) Then Throw New ArgumentNullException("childRow parameter is null.")

         Dim lookup As LookupTableMapper = FetchLookupTableMappers("Address")
         ' Filters the cached full Address tables in memory instead of querying each card
         ' separately.
         Dim masterTable As DataTable = GetRowsWithFieldValues(New FieldValueDuple() {New FieldValueDuple("CardRecordID", masterRow("CardRecordID"))}, lookup.MasterTable)
         Dim childTable As DataTable = GetRowsWithFieldValues(New FieldValueDuple() {New FieldValueDuple("CardRecordID", childRow("CardRecordID"))}, lookup.ChildTable)

         If Not masterTable.Rows.Count = childTable.Rows.Count Then
            If Not IsNothing(_Logger) Then
               _Logger.DebugFormat("Master had {0} addresses. Child had {1} addresses.", masterTable.Rows.Count.ToString, childTable.Rows.Count.ToString)
            End If
            Return False
         End If

         ' Every mapped column must exist in both filtered tables before any value is read;
         ' otherwise InvalidOperationException is thrown.
         For Each strMappingField As String In lookup.Mappings
            If Not masterTable.Columns.Contains(strMappingField) Then Throw New InvalidOperationException("Master table does not contain column '" & strMappingField & "'.")
            If Not childTable.Columns.Contains(strMappingField) Then Throw New InvalidOperationException("Child table does not contain column '" & strMappingField & "'.")
         Next

         Dim intMatchedRows As Integer

         For Each masterAddressRow As DataRow In masterTable.Rows
            Dim childAddressRow As DataRow = Nothing
            ' The first child row with an equal Location is used. A master row with no such child
            ' row is never counted as matched.
            For Each addressRow As DataRow In childTable.Rows
               If masterAddressRow("Location").Equals(addressRow("Location")) Then
                  'This is the row we want to compare with.
                  childAddressRow = addressRow
                  Exit For
               End If
            Next

            If Not IsNothing(childAddressRow) Then
               Dim blnRowMatches As Boolean = True
               For Each strField As String In lookup.Mappings
                  ' The type check looks only at the master value. A DBNull master value takes the
                  ' Equals branch below.
                  If masterAddressRow(strField).GetType Is GetType(System.String) Then
                     Dim strMaster As String = Convert.ToString(masterAddressRow(strField))
                     Dim strChild As String = Convert.ToString(childAddressRow(strField))

                     ' String values are compared after removing every CR and LF and trimming both
                     ' ends. For example, "Level 2" followed by CR LF and " Level 2" both become
                     ' "Level 2" and match.
                     strMaster = strMaster.Replace(Environment.NewLine, String.Empty)
                     strMaster = strMaster.Replace(vbCr, String.Empty)
                     strMaster = strMaster.Replace(vbLf, String.Empty)

                     strChild = strChild.Replace(Environment.NewLine, String.Empty)
                     strChild = strChild.Replace(vbCr, String.Empty)
                     strChild = strChild.Replace(vbLf, String.Empty)

                     If Not strMaster.Trim.Equals(strChild.Trim) Then blnRowMatches = False

                  Else
                     If Not masterAddressRow(strField).Equals(childAddressRow(strField)) Then blnRowMatches = False
                  End If

                  ' Stops at the first differing column, so only that column's values are logged.
                  If Not blnRowMatches Then
                     If Not IsNothing(_Logger) Then
                        _Logger.DebugFormat("Row's address records were unsynchronised at field '{0}'.", strField)
                        _Logger.DebugFormat("Master value: '{0}'.", masterAddressRow(strField))
                        _Logger.DebugFormat("Child value: '{0}'.", childAddressRow(strField))
                     End If
                     Exit For
                  End If
               Next

               If blnRowMatches Then intMatchedRows += 1
            End If
         Next

         ' Child rows can be matched more than once if Locations repeat, so this counts matched
         ' master rows, not distinct pairs.
         If intMatchedRows = masterTable.Rows.Count Then
            Return True
         Else
            If Not IsNothing(_Logger) Then
               _Logger.DebugFormat("Child addresses matched with {0}/{1} master addresses.", intMatchedRows.ToString, masterTable.Rows.Count.ToString)
            End If
            Return False
         End If
      End Function

      ''' <summary>
      ''' The first request for a table name loads both copies and adds them to the cache; later
      ''' requests reuse them.
      ''' </summary>
      Private Function FetchLookupTableMappers(ByVal tableName As String) As LookupTableMapper
         If Not _TableCache.Contains(tableName) Then _TableCache.Add(CreateLookupTableMappers(tableName))
         Return _TableCache.Item(tableName)
      End Function

      Private Function CreateLookupTableMappers(ByVal tableName As String) As LookupTableMapper
         Dim tableMapper As New LookupTableMapper
         ' Column names come from a freshly created mapping dictionary entry for this table name,
         ' cast to a String array. The child table is read before the master.
         Dim dicLookupMappings As IDictionary = LookupMappings.CreateLookupFields
         tableMapper.Mappings = CType(dicLookupMappings.Item(tableName), String())
         tableMapper.TableName = tableName
         tableMapper.ChildTable = CreateMyobDatatable(tableName, _ChildConnection)
         tableMapper.MasterTable = CreateMyobDatatable(tableName, _MasterConnection)

         Return tableMapper
      End Function

      ''' <summary>
      ''' Compares column by column in Mappings order and returns False at the first difference. A
      ''' column that is empty in the master row is skipped, so for example an empty master phone
      ''' number never causes a mismatch.
      ''' </summary>
      Private Function CompareLookupRows(ByVal masterRow As DataRow, ByVal childRow As DataRow, ByVal foreignTableName As String, ByVal lookupTables As LookupTableMapper) As Boolean

         For Each fieldName As String In lookupTables.Mappings
            'If the data being compared is different
            If Not LookupMappings.IsEmptyField(masterRow(fieldName)) AndAlso Not masterRow(fieldName).Equals(childRow(fieldName)) Then

               If Not IsNothing(_Logger) Then
                  _Logger.InfoFormat("Row is unsynchronised at foreign key level, at field {0}.", fieldName)
                  _Logger.InfoFormat("Master row has value '{0}'.", masterRow(fieldName))
                  _Logger.InfoFormat("Child row has value '{0}'.", childRow(fieldName))
               End If
               Return False
            End If
         Next
         Return True
      End Function

      ''' <summary>
      ''' Scans rows in order and returns the first row whose column 0 equals fieldValue.
      ''' Object.Equals needs the same boxed type, so an Integer 5 does not match a Long 5.
      ''' </summary>
      Private Function GetRowWithFirstFieldValue(ByVal fieldValue As Object, ByVal dt As DataTable, ByVal throwExceptionOnNotFound As Boolean) As DataRow
         For Each dr As DataRow In dt.Rows
            If dr(0).Equals(fieldValue) Then
               Return dr
            End If
         Next

         If throwExceptionOnNotFound Then
            Dim strFieldValue As String
            Try
               ' If the value cannot be converted to String, the exception message names its type
               ' instead.
               strFieldValue = CType(fieldValue, String)
            Catch ex As Exception
               strFieldValue = String.Format("[Could not convert value of type {0} to string", fieldValue.GetType.Name)
            End Try

            Throw New ArgumentException(String.Format("Could not find row with first field value '{0}' in table '{1}.", strFieldValue, dt.TableName))
         Else
            Return Nothing
         End If
      End Function

      ''' <summary>
      ''' Returns a copy with the same schema holding only the rows that equal every given field
      ''' value. An empty fieldValues array copies all rows.
      ''' </summary>
      Private Function GetRowsWithFieldValues(ByVal fieldValues As FieldValueDuple(), _
                                              ByVal dt As DataTable) As DataTable
         Dim dtOutput As DataTable = dt.Clone
         Dim flag As Boolean
         For Each dr As DataRow In dt.Rows
            flag = True
            For Each fval As FieldValueDuple In fieldValues
               If Not dr.Item(fval.FieldName).Equals(fval.FieldValue) Then
                  flag = False
               End If
            Next
            'If the row matches ALL of the values, import it into the output table
            If flag Then
               dtOutput.ImportRow(dr)
            End If
         Next
         Return dtOutput
      End Function

      ''' <summary>
      ''' Opens the connection only if it is not already open, and closes it only if this method
      ''' opened it, so the caller's connection state is left as it was. The table name is joined
      ''' straight into the SELECT text.
      ''' </summary>
      Private Function CreateMyobDatatable(ByVal tableName As String, ByVal myobConnection As Connection.IMyobConnection) As DataTable
         If IsNothing(myobConnection) Then Throw New ArgumentNullException("myobConnection parameter cannot be null.")
         Dim blnConnectionOpen As Boolean = (myobConnection.State = ConnectionState.Open)
         Dim dtResults As DataTable
         Try
            If Not myobConnection.State = ConnectionState.Open Then myobConnection.Open()
            dtResults = myobConnection.ReadDataTable("SELECT * FROM " & tableName & ";")

         Finally
            If Not myobConnection.State = ConnectionState.Closed AndAlso Not blnConnectionOpen Then myobConnection.Close()
         End Try
         Return dtResults
      End Function

      ''' <summary>
      ''' Clears this manager's cached tables and asks LookupMappings to clear its lookup cache. The
      ''' connections belong to the caller and are neither closed nor disposed here.
      ''' </summary>
      Public Sub Dispose() Implements IDisposable.Dispose
         Dispose(True)
         GC.SuppressFinalize(Me)
      End Sub
      Private Sub Dispose(ByVal disposing As Boolean)
         If Not disposed Then
            If disposing Then
               Me._TableCache.Clear()
               LookupMappings.ClearLookupCache()
            End If
            disposed = True
         End If
      End Sub
   End Class

   ''' <summary>
   ''' A table and field name pair used as a key. Equals needs both names equal.
   ''' </summary>
   Public Structure TableFieldNameDuple
      Public TableName As String
      Public FieldName As String

      Public Sub New(ByVal tableName As String, ByVal fieldName As String)
         Me.TableName = tableName
         Me.FieldName = fieldName
      End Sub

      Public Overrides Function ToString() As String
         Return "{Table Name = '" & TableName & "'} {FieldName = '" & FieldName & "'}"
      End Function

      Public Overrides Function Equals(ByVal obj As Object) As Boolean
         If TypeOf (obj) Is TableFieldNameDuple Then
            Dim f As TableFieldNameDuple = CType(obj, TableFieldNameDuple)
            If f.FieldName = FieldName AndAlso f.TableName = TableName Then Return True
         End If
         Return False
      End Function

      Public Overrides Function GetHashCode() As Integer
         ' XOR gives swapped pairs such as ("A","B") and ("B","A") the same hash, but Equals still
         ' tells them apart. GetHashCode throws if either name is Nothing.
         Return TableName.GetHashCode Xor FieldName.GetHashCode
      End Function

   End Structure

   Public Structure TableFieldValueTriple
      Public TableName As String
      Public FieldName As String
      Public FieldValue As String

      Public Sub New(ByVal tblName As String, ByVal fldName As String, ByVal fldValue As String)
         TableName = tblName
         FieldName = fldName
         FieldValue = fldValue
      End Sub
   End Structure

   ''' <summary>
   ''' Holds the master and child copies of one table, plus the column names that are compared
   ''' between them.
   ''' </summary>
   Public Class LookupTableMapper
      Public Property TableName As String
      Public Property MasterTable As DataTable
      Public Property ChildTable As DataTable
      Public Property Mappings As String()
      Public Sub New()
      End Sub
   End Class

   ''' <summary>
   ''' Lookups by table name are linear scans that return the first entry with that name.
   ''' </summary>
   Public Class LookupTableMapperCollection
      Inherits CollectionBase

      Default Public Property Item(ByVal index As Integer) As LookupTableMapper
         Get
            Return CType(List.Item(index), LookupTableMapper)
         End Get
         Set(ByVal Value As LookupTableMapper)
            List.Item(index) = Value
         End Set
      End Property
      Default Public Property Item(ByVal tableName As String) As LookupTableMapper
         Get
            Dim i As Integer = Me.IndexOf(tableName)
            If i = -1 Then Throw New ArgumentException("Cannot find table with name '" & tableName & " in collection.")
            Return Item(i)
         End Get
         Set(ByVal Value As LookupTableMapper)
            Dim i As Integer = IndexOf(tableName)
            If i = -1 Then Throw New ArgumentException("Cannot find table with name '" & tableName & " in collection.")
            Item(i) = Value
         End Set
      End Property

      ''' <summary>
      ''' Rejects Nothing and duplicate table names, keeping names unique when entries are added
      ''' this way.
      ''' </summary>
      Public Sub Add(ByVal table As LookupTableMapper)
         If table Is Nothing Then Throw New ArgumentNullException("table")
         If Contains(table.TableName) Then Throw New ArgumentException("Lookup Table Collection already contains tablename '" & table.TableName & "'.")

         List.Add(table)
      End Sub

      ''' <summary>
      ''' Appends entries without the duplicate-name check of the single-entry Add, so names can
      ''' repeat; name lookups then find the earliest entry.
      ''' </summary>
      Public Sub Add(ByVal tablesCollection As LookupTableMapperCollection)
         If tablesCollection Is Nothing Then Throw New ArgumentNullException("tablesCollection")
         For Each tbl As LookupTableMapper In tablesCollection
            List.Add(tbl)
         Next
      End Sub

      ''' <summary>
      ''' Finds the entry by reference identity, not by table name.
      ''' </summary>
      Public Sub Remove(ByVal table As LookupTableMapper)
         Dim i As Integer = IndexOf(table)
         If i = -1 Then Throw New ArgumentException("Cannot find table with name '" & table.TableName & "' in collection to remove.")
         List.Remove(table)
      End Sub

      ''' <summary>
      ''' Inserts without checking for Nothing or duplicate names.
      ''' </summary>
      Public Sub Insert(ByVal index As Integer, ByVal table As LookupTableMapper)
         List.Insert(index, table)
      End Sub

      Public Function Contains(ByVal tableName As String) As Boolean
         For Each t As LookupTableMapper In List
            If t.TableName = tableName Then Return True
         Next
         Return False
      End Function

      ''' <summary>
      ''' Compares by reference, so an equal but separate mapper returns -1.
      ''' </summary>
      Public Function IndexOf(ByVal table As LookupTableMapper) As Integer
         For i As Integer = 0 To List.Count - 1
            If Item(i) Is table Then Return i
         Next
         Return -1
      End Function
      Public Function IndexOf(ByVal tableName As String) As Integer
         For i As Integer = 0 To List.Count - 1
            If Item(i).TableName = tableName Then Return i
         Next
         Return -1
      End Function
   End Class
End Namespace
