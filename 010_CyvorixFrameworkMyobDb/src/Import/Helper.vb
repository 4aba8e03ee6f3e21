' Shared helpers for the import code. They build bracketed SQL table names from a table name,
' schema and optional prefixes, and recognise the card row whose CardIdentification is "*None".
' They also dump a DataRow as name/value text, read the application type from a connection while
' keeping its open/closed state as found, and map a numeric schema version onto an enum. The
' nested SqlClient class turns a SqlParameterCollection into "name = value" text. The three
' CreateTableString overloads chain, with the four-argument form joining its prefixes and calling
' the three-argument form. The other functions stand alone.
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.Common
Imports System.Text
Imports System.Data.SqlClient


Namespace Import

Public Class Helper

   ''' <summary>
   ''' Creates the table string.
   ''' </summary>
   ''' <param name="tableName">Sql name of the table.</param>
   ''' <param name="schema">Sql name of the schema.</param>
   ''' <returns>Sql string looking like this '[dbo].[Accounts]'</returns>
   ''' <remarks></remarks>
   Public Shared Function CreateTableString(ByVal tableName As String, ByVal schema As String) As String
      ' VB string comparison treats Nothing as equal to String.Empty, so a Nothing schema also
      ' yields the bare form. "Accounts" with "" gives "[Accounts]", and with "dbo" gives
      ' "[dbo].[Accounts]".
      If schema = String.Empty Then
         Return String.Format("[{0}]", tableName)
      Else
         Return String.Format("[{1}].[{0}]", tableName, schema)
      End If
   End Function

   ''' <summary>
   ''' Creates the table string table prefix.
   ''' </summary>
   ''' <param name="tableName">Name of the table.</param>
   ''' <param name="schema">The schema.</param>
   ''' <param name="tablePrefix">The table prefix.</param>
   ''' <returns>Sql string looking like this '[iai].[_Acc_Account]'</returns>
   ''' <remarks></remarks>
   Public Shared Function CreateTableString(ByVal tableName As String, _
                                        ByVal schema As String, _
                                        ByVal tablePrefix As String) As String
      If schema = String.Empty Then
         ' Only the prefix and table placeholders appear in this format, so "_Acc_" and "Account"
         ' give "[_Acc_Account]".
         Return String.Format("[{2}{0}]", tableName, schema, tablePrefix)
      Else
         ' "Account", "iai" and "_Acc_" give "[iai].[_Acc_Account]", with the prefix joined
         ' straight onto the name with no separator.
         Return String.Format("[{1}].[{2}{0}]", tableName, schema, tablePrefix)
      End If
   End Function

   ''' <summary>
   ''' The temp prefix is placed before the table prefix. Table "Account", schema "iai", prefix
   ''' "_Acc_" and temp prefix "tmp" become "[iai].[tmp_Acc_Account]".
   ''' </summary>
   Public Shared Function CreateTableString(ByVal tableName As String, ByVal schema As String, ByVal tablePrefix As String, ByVal tempTablePrefix As String) As String
      Return CreateTableString(tableName, schema, tempTablePrefix & tablePrefix)
   End Function

   ''' <summary>
   ''' Determines whether the row is the Blank card.
   ''' </summary>
   ''' <param name="row">The row.</param>
   ''' <returns>
   ''' 	<c>true</c> if is the Blank card row; otherwise, <c>false</c>.
   ''' </returns>
   Public Shared Function IsRowBlankCard(ByVal row As DataRow) As Boolean
      If IsNothing(row) Then
         Throw New ArgumentNullException("row")
      End If

      Dim result = False
      ' A row from a table with no CardIdentification column returns False instead of throwing.
      If row.Table.Columns.Contains("CardIdentification") Then
         ' Both sides are upper-cased, so "*none", "*None" and "*NONE" all match.
         If CType(row("CardIdentification"), String).ToUpper = "*None".ToUpper Then
            result = True
         End If
      End If

      Return result
   End Function

   ''' <summary>
   ''' Converts the Data row to a text string.
   ''' </summary>
   ''' <param name="row">The row.</param>
   ''' <returns></returns>
   Public Shared Function ConvertDataRowToText(ByVal row As DataRow) As String
      If IsNothing(row) Then
         Throw New ArgumentNullException("row")
      End If

      Dim result As New StringBuilder

      ' i counts the columns visited so that only the last one gets no trailing newline. Three
      ' columns give three lines joined by two newlines.
      Dim i As Integer
      For Each col As DataColumn In row.Table.Columns
         i += 1
         Dim endOfLine As String = String.Empty
         If i <> row.Table.Columns.Count Then
            endOfLine = Environment.NewLine()
         End If

         Dim stringValue As String

         ' CType to String throws for values such as DBNull, so those fields show the placeholder
         ' text and the rest of the row is still written out.
         Try
            stringValue = CType(row(col.ColumnName), String)
         Catch ex As Exception
            stringValue = "{Could not convert to string}"
         End Try

         ' Each line reads like "Name: 'Cash'".
         result.AppendFormat("{0}: '{1}'{2}", col.ColumnName, stringValue, endOfLine)
      Next

      Return result.ToString
   End Function

   ''' <summary>
   ''' Gets the application version from connection.
   ''' </summary>
   ''' <param name="myobConnection">The myob connection.</param>
   ''' <returns></returns>
   Public Shared Function GetApplicationVersionFromConnection(ByVal myobConnection As Connection.IMyobConnection) As MyobApplicationEnum
      If IsNothing(myobConnection) Then
         Throw New ArgumentNullException("myobConnection")
      End If
      Dim result As MyobApplicationEnum = MyobApplicationEnum.NotSet

      ' The starting state is remembered so the method leaves the connection as it found it: open
      ' if the caller had opened it, closed otherwise.
      Dim connectionAlreadyOpen As Boolean = myobConnection.State = ConnectionState.Open
      Try

         If Not connectionAlreadyOpen Then
            myobConnection.Open()
         End If

         result = myobConnection.ApplicationType
      Finally
         ' The Finally block runs even when Open or ApplicationType throws, but it closes only a
         ' connection this method opened. The state check skips Close when the connection is
         ' already Closed, for example after a failed Open.
         If Not connectionAlreadyOpen AndAlso myobConnection.State <> ConnectionState.Closed Then
            myobConnection.Close()
         End If
      End Try

      Return result
   End Function

   ''' <summary>
   ''' Converts the version to myob schema.
   ''' </summary>
   ''' <param name="schemaVersion">The schema version.</param>
   ''' <remarks></remarks>
   ''' <returns></returns>
   Public Shared Function ConvertVersionToMyobSchema(ByVal schemaVersion As Double) As MyobSchemaVersionEnum2
      ' Matching uses exact Double equality against these literals. A version must equal 10.4
      ' exactly to map to Version104, and a value such as 10.40000001 falls through to the
      ' exception.
      If schemaVersion = 8.0 Then
         Return MyobSchemaVersionEnum2.Version80
      ElseIf schemaVersion = 10.4 Then
         Return MyobSchemaVersionEnum2.Version104
      ElseIf schemaVersion = 11.1 Then
         Return MyobSchemaVersionEnum2.Version111
      ElseIf schemaVersion = 12.0 Then
         Return MyobSchemaVersionEnum2.Version120
      ElseIf schemaVersion = 12.4 Then
         Return MyobSchemaVersionEnum2.Version124
      ElseIf schemaVersion = 12.5 Then
         Return MyobSchemaVersionEnum2.Version125
      ElseIf schemaVersion = 13.5 Then
         Return MyobSchemaVersionEnum2.Version135
      ElseIf schemaVersion = 14.0 Then
         Return MyobSchemaVersionEnum2.Version140
      Else
         ' Any other value, for example 9.0, throws ArgumentException naming schemaVersion.
         Throw New ArgumentException(String.Format("Unknown schema version '{0}'.", schemaVersion), "schemaVersion")
      End If
   End Function

   Public Class SqlClient

      ''' <summary>
      ''' Writes the parameters.
      ''' </summary>
      ''' <param name="parametersCollection">The parameters collection.</param>
      ''' <param name="delimiter">The delimiter.</param>
      ''' <returns></returns>
      Public Shared Function WriteParameters(ByVal parametersCollection As SqlParameterCollection, ByVal delimiter As String) As String
         ' A Nothing collection returns String.Empty.
         Dim result As String = String.Empty
         If Not IsNothing(parametersCollection) Then
            For Each param As SqlParameter In parametersCollection
               ' With delimiter ", ", two parameters build "@Id = 5, @Name = Bob, ", and the
               ' trailing delimiter is then cut off.
               result += param.ParameterName & " = " & ConvertParameterValueToString(param) & delimiter
            Next
            ' This removes the one delimiter added after the last parameter, and an empty
            ' collection stays String.Empty.
            If result.EndsWith(delimiter) Then
               result = result.Substring(0, result.Length - delimiter.Length)
            End If
         End If
         Return result
      End Function

      ''' <summary>
      ''' Converts the parameter value to string.
      ''' </summary>
      ''' <param name="sqlParameter">The SQL parameter.</param>
      ''' <returns></returns>
      Private Shared Function ConvertParameterValueToString(ByVal sqlParameter As SqlParameter) As String
         If ParameterConvertibleToString(sqlParameter) Then
            ' DBNull prints as nothing, so a null value and an empty string look the same in the
            ' output.
            If sqlParameter.Value Is DBNull.Value Then
               Return String.Empty
            Else
               Return CType(sqlParameter.Value, String)
            End If
         Else
            ' Types judged non-convertible print as their type name in brackets, for example
            ' "[VarBinary]", instead of their contents.
            Return "[" & sqlParameter.SqlDbType.ToString & "]"
         End If
      End Function

      ''' <summary>
      ''' Parameters the convertible to string.
      ''' </summary>
      ''' <param name="sqlParameter">The SQL parameter.</param>
      ''' <returns></returns>
      Private Shared Function ParameterConvertibleToString(ByVal sqlParameter As SqlParameter) As Boolean
         ' Binary, image, timestamp, GUID and variant types return False. Any SqlDbType without a
         ' Case here, such as Xml, reaches the final Return False.
         Select Case sqlParameter.SqlDbType
            Case SqlDbType.BigInt
               Return True
            Case SqlDbType.Binary
               Return False
            Case SqlDbType.Bit
               Return True
            Case SqlDbType.Char
               Return True
            Case SqlDbType.DateTime
               Return True
            Case SqlDbType.Decimal
               Return True
            Case SqlDbType.Float
               Return True
            Case SqlDbType.Image
               Return False
            Case SqlDbType.Int
               Return True
            Case SqlDbType.Money
               Return True
            Case SqlDbType.NChar
               Return True
            Case SqlDbType.NText
               Return True
            Case SqlDbType.NVarChar
               Return True
            Case SqlDbType.Real
               Return True
            Case SqlDbType.SmallDateTime
               Return True
            Case SqlDbType.SmallInt
               Return True
            Case SqlDbType.SmallMoney
               Return True
            Case SqlDbType.Text
               Return True
            Case SqlDbType.Timestamp
               Return False
            Case SqlDbType.TinyInt
               Return True
            Case SqlDbType.UniqueIdentifier
               Return False
            Case SqlDbType.VarBinary
               Return False
            Case SqlDbType.VarChar
               Return True
            Case SqlDbType.Variant
               Return False
         End Select
         Return False
      End Function

   End Class

End Class

End Namespace
