Option Strict On
Option Explicit On

Namespace Import
    ''' <summary>
    ''' Represents a collection of MYOB tables mapping to database equivalents.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TableCollection : Inherits CollectionBase : Implements ICloneable

        Public Sub New()
            MyBase.New()
        End Sub

#Region " Accessors "

        ''' <summary>
        ''' Gets or sets the Table at the specified index.
        ''' </summary>
        ''' <param name="index">The index of the Table to get or set.</param>
        ''' <value>The Table to set.</value>
        ''' <returns>The Table at the specified index.</returns>
        Default Public Property Item(ByVal index As Integer) As Table
            Get
                Return CType(List.Item(index), Table)
            End Get
            Set(ByVal value As Table)
                List.Item(index) = value
            End Set
        End Property

#End Region ' " Accessors "

#Region " Members "

        ''' <summary>
        ''' Adds the specifed table to this collection.
        ''' </summary>
        ''' <param name="table">The table to add.</param>
        Public Overloads Sub Add(ByVal table As Table)
            If table Is Nothing Then
                Throw New ArgumentNullException("table")
            End If

            List.Add(table)
        End Sub

        ''' <summary>
        ''' Adds the specified myobTable name of the collection.
        ''' </summary>
        ''' <param name="myobTableName">The name of the Myob Table to add.</param>
        Public Overloads Sub Add(ByVal myobTableName As String)
            ' An empty name also throws ArgumentNullException, not ArgumentException.
            If myobTableName Is Nothing OrElse myobTableName = String.Empty Then
                Throw New ArgumentNullException("myobTableName", "myobTableName cannot be null or empty string.")
            End If

            ' The database name takes whatever Table.TablePrefix holds at this moment.
            List.Add(New Table(myobTableName))
        End Sub

        ''' <summary>
        ''' Adds the specified myobTable name of the collection.
        ''' </summary>
        ''' <param name="myobTableName">The name of the Myob Table to add.</param>
        Public Overloads Sub Add(ByVal myobTableName As String, ByVal dbTableWithPrefix As Boolean)
            If myobTableName Is Nothing OrElse myobTableName = String.Empty Then
                Throw New ArgumentNullException("myobTableName", "myobTableName cannot be null or empty string.")
            End If

            ' True applies Table.TablePrefix. False uses the MYOB name unchanged as the database
            ' name.
            If dbTableWithPrefix Then
                List.Add(New Table(myobTableName))
            Else
                List.Add(New Table(myobTableName, myobTableName))
            End If
        End Sub

        ''' <summary>
        ''' Adds the specified myobTableName, dbTableName combination to this collection.
        ''' </summary>
        ''' <param name="myobTableName">The MYOB table name to add.</param>
        ''' <param name="dbTableName">The equivalent database table name.</param>
        Public Overloads Sub Add(ByVal myobTableName As String, ByVal dbTableName As String)
            If myobTableName Is Nothing OrElse myobTableName = String.Empty Then
                Throw New ArgumentNullException("myobTableName", "myobTableName cannot be null or empty string.")
            End If

            If dbTableName Is Nothing OrElse dbTableName = String.Empty Then
                Throw New ArgumentNullException("dbTableName", "dbTableName cannot be null or empty string.")
            End If

            List.Add(New Table(myobTableName, dbTableName))
        End Sub

        ''' <summary>
        ''' Adds an array of tables to the collection.
        ''' </summary>
        ''' <param name="tables">The array of tables to add.</param>
        Public Overloads Sub Add(ByVal tables As Table())
            ' Each element goes through Add(Table). A Nothing element throws after the earlier
            ' elements were already added, and none of them are removed again. A Nothing array
            ' throws NullReferenceException.
            For Each t As Table In tables
                Add(t)
            Next
        End Sub

        ''' <summary>
        ''' Adds the contents of a TableCollection to this collection.
        ''' </summary>
        ''' <param name="tables">A TableCollection whose contents
        ''' should be added to this collection.</param>
        Public Overloads Sub Add(ByVal tables As TableCollection)
            ' Tables are shared, not cloned; use Clone for independent copies. Passing this
            ' collection to itself throws InvalidOperationException, because the list changes
            ' during enumeration.
            For Each tbl As Table In tables
                Add(tbl)
            Next
        End Sub

        ''' <summary>
        ''' Determines if a table exists in the collection.
        ''' </summary>
        ''' <param name="table">The table to test for existance.</param>
        ''' <returns>true if the table exists in the collection, false otherwise.</returns>
        Public Function Contains(ByVal table As Table) As Boolean
            ' Table does not override Equals, so only the same instance matches. A different table
            ' with equal names is not found.
            Return List.Contains(table)
        End Function

        ''' <summary>
        ''' Returns the index of the given table in the collection.
        ''' </summary>
        ''' <param name="table">The table to search for.</param>
        ''' <returns>The index of the table in the collection or -1 if not found.</returns>
        Public Function IndexOf(ByVal table As Table) As Integer
            Return List.IndexOf(table)
        End Function

        ''' <summary>
        ''' Inserts the table at the specified index.
        ''' </summary>
        ''' <param name="index">The index at which to insert table.</param>
        ''' <param name="table">The table to insert into the collection.</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal table As Table)
            ' The index must lie between 0 and Count inclusive.
            List.Insert(index, table)
        End Sub

        ''' <summary>
        ''' Remove a table from this collection.
        ''' </summary>
        ''' <param name="err">The table to remove.</param>
        Public Overloads Sub Remove(ByVal err As Table)
            ' A table that is not in the collection makes CollectionBase throw ArgumentException.
            List.Remove(err)
        End Sub

        ''' <summary>
        ''' Removes the table with the specified name from this collection.
        ''' </summary>
        ''' <param name="myobTableName">The name of the Table to remove.</param>
        Public Overloads Sub Remove(ByVal myobTableName As String)
            Dim foundTable As Table = Nothing

            ' Find the table in the collection and set it as foundTable
            For Each tbl As Table In List
                ' The loop does not stop at a match. With duplicate names, only the last matching
                ' table is removed.
                If tbl.MyobTableName = myobTableName Then
                    foundTable = tbl
                End If
            Next

            If Not IsNothing(foundTable) Then
                List.Remove(foundTable)
            Else
                Throw New ArgumentException(String.Format("Could not find table with name {0} in table collection.", myobTableName))
            End If
        End Sub

#End Region

#Region " Validation "

        ''' <summary>
        ''' The type check is exact, so subclasses of Table are rejected too. CollectionBase calls
        ''' OnValidate before OnInsert, OnSet and OnRemove, so each change is checked twice.
        ''' </summary>
        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            If Not GetType(Table) Is value.GetType Then
                Throw New ArgumentException("value must be of type Cyvorix.Framework.MyobDb.Import.Table.", "value")
            End If
        End Sub

        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            If Not GetType(Table) Is value.GetType Then
                Throw New ArgumentException("value must be of type Cyvorix.Framework.MyobDb.Import.Table.", "value")
            End If
        End Sub

        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            If Not GetType(Table) Is newValue.GetType Then
                Throw New ArgumentException("value must be of type Cyvorix.Framework.MyobDb.Import.Table.", "value")
            End If
        End Sub

        ''' <summary>
        ''' A Nothing value fails at value.GetType with NullReferenceException, so Nothing is never
        ''' stored through the list.
        ''' </summary>
        Protected Overrides Sub OnValidate(ByVal value As Object)
            If Not GetType(Table) Is value.GetType Then
                Throw New ArgumentException("value must be of type Cyvorix.Framework.MyobDb.Import.Table.", "value")
            End If
        End Sub

#End Region 'Region " Validation "

#Region " ICloneable Implementation "

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim clonedTables As New TableCollection

            ' Each table is cloned, so renaming tables in the copy leaves this collection
            ' untouched.
            For Each tbl As Table In Me
                clonedTables.Add(DirectCast(tbl.Clone, Table))
            Next

            Return clonedTables
        End Function

#End Region 'Region " ICloneable Implementation "
    End Class
End Namespace
