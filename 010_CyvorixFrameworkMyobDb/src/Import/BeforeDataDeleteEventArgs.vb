' Event arguments for one delete step against the import's SQL tables. They carry what kind of
' delete it is (DeleteType), the SQL and MyobTableName table names, and the prefixes and schema
' used to build a qualified name. They also carry the SqlTransaction in force and a Boolean Result
' that a handler can read or change.
Imports System.Data.SqlClient

Namespace Import

   Public Class BeforeDataDeleteEventArgs
      Inherits EventArgs

      ''' <summary>
      ''' Leaves DeleteType at TemporaryTables (the enum's zero value), the strings empty,
      ''' CurrentSqlTransaction Nothing and Result False, so every property must be set by the
      ''' raiser.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' TablePrefix is not a parameter, so it stays String.Empty unless assigned afterwards.
      ''' Result is ByRef, but only its value is copied into _Result. Setting the Result property
      ''' later never writes back to the caller's variable, and the caller's later changes to that
      ''' variable are not seen here.
      ''' </summary>
      Public Sub New( _
         ByVal deleteType As DeleteTypeEnum, _
         ByVal sqlTableName As String, _
         ByVal myobTableName As String, _
         ByVal tempTablePrefix As String, _
         ByVal schema As String, _
         ByVal currentSqlTransaction As SqlTransaction, _
         ByRef result As Boolean)
         _DeleteType = deleteType
         _SqlTableName = sqlTableName
         _MyobTableName = myobTableName
         _TempTablePrefix = tempTablePrefix
         _Schema = schema
         _CurrentSqlTransaction = currentSqlTransaction
         _Result = result
      End Sub

      ''' <summary>
      ''' No explicit values, so members number 0 to 4 in declared order, and a default-constructed
      ''' instance reports TemporaryTables.
      ''' </summary>
      Public Enum DeleteTypeEnum
         TemporaryTables
         LiveTables
         BeforeDelete
         BeforeInsert
         ClearingTable
      End Enum

      Private _DeleteType As DeleteTypeEnum
      Public Property DeleteType() As DeleteTypeEnum
         Get
            Return _DeleteType
         End Get
         Set(ByVal value As DeleteTypeEnum)
            _DeleteType = value
         End Set
      End Property

      Private _SqlTableName As String = String.Empty
      Public Property SqlTableName() As String
         Get
            Return _SqlTableName
         End Get
         Set(ByVal value As String)
            _SqlTableName = value
         End Set
      End Property

      Private _MyobTableName As String = String.Empty
      Public Property MyobTableName() As String
         Get
            Return _MyobTableName
         End Get
         Set(ByVal value As String)
            _MyobTableName = value
         End Set
      End Property

      ''' <summary>
      ''' Helper's four-argument CreateTableString puts a temp prefix ahead of the table prefix. For
      ''' example, "tmp" and "_Acc_" with table "Account" and schema "iai" give
      ''' "[iai].[tmp_Acc_Account]".
      ''' </summary>
      Private _TempTablePrefix As String = String.Empty
      Public Property TempTablePrefix() As String
         Get
            Return _TempTablePrefix
         End Get
         Set(ByVal value As String)
            _TempTablePrefix = value
         End Set
      End Property

      Private _TablePrefix As String = String.Empty
      Public Property TablePrefix() As String
         Get
            Return _TablePrefix
         End Get
         Set(ByVal value As String)
            _TablePrefix = value
         End Set
      End Property

      Private _Schema As String = String.Empty
      Public Property Schema() As String
         Get
            Return _Schema
         End Get
         Set(ByVal value As String)
            _Schema = value
         End Set
      End Property

      Private _CurrentSqlTransaction As SqlTransaction = Nothing
      Public Property CurrentSqlTransaction() As SqlTransaction
         Get
            Return _CurrentSqlTransaction
         End Get
         Set(ByVal value As SqlTransaction)
            _CurrentSqlTransaction = value
         End Set
      End Property

      Private _Result As Boolean
      Public Property Result() As Boolean
         Get
            Return _Result
         End Get
         Set(ByVal value As Boolean)
            _Result = value
         End Set
      End Property

   End Class

End Namespace
