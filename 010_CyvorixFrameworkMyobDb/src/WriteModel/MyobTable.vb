#Region ".NET Namespaces"
Imports System
Imports System.Runtime.Serialization
Imports System.Security
Imports System.Security.Permissions
Imports System.Reflection
Imports System.Data.OleDb
Imports System.Text
Imports System.Runtime.InteropServices
#End Region

#Region "Cyvorix Namespaces"
Imports Cyvorix.Framework.MyobDb.Common
#End Region

Namespace WriteModel

    ''' <summary>
    ''' Represents a single Myob table object
    ''' </summary>
    ''' <remarks>Concrete implementation of class '<see cref="MyobTable" />'. 
    ''' This represents the Cyvorix component's rendering of a Myob table. The <see cref="MyobRecord" /> 
    ''' objects are contained within the <see cref="MyobRecordCollection" /> of this class.</remarks>
    ''' <seealso cref="MyobRecord"></seealso>
    ''' <seealso cref="MyobRecordCollection"></seealso>
    <Serializable(), _
     ClassInterface(ClassInterfaceType.AutoDual), _
     ComVisible(True), _
     Guid("8256168F-03F2-44f3-80F8-EA4F3C446706")> _
    Public Class MyobTable
        Implements ISerializable, IDeserializationCallback


        ''' <summary>Contains the definition of the Myob tables schema. </summary>
        Private Const SchemaFileEmbedded As String = "Cyvorix.Framework.MyobDb.MyobSchema.xml.gz"
        ''' <summary>
        ''' This is shared by every instance. Changing it affects only later initialisations that
        ''' omit a country, never tables already built.
        ''' </summary>
        <NonSerialized()> _
        Private Shared _DefaultCountry As MyobCountryEnum = MyobCountryEnum.Australia

        Private _Country As MyobCountryEnum
        Private _Table As MyobTableEnum
        Private _TableSchema As MyobSchemaVersionEnum2
        <NonSerialized()> _
        Private _Fields As MyobFieldCollection 'Internal
        Private _Rows As MyobRecordCollection
        <NonSerialized()> _
        Private _Validators As IMyobRecordValidator()
        <NonSerialized()> _
        Private _Refetcher As IMyobRefetchQuery
        Private _Tag As Object

        <NonSerialized()> _
        Private _UniqueReadId As MyobUniqueReadId

#Region "Constructors"

        Public Sub New(ByVal schema As MyobSchemaVersionEnum, ByVal table As MyobTableEnum)
            Initialise(ConvertToNewMyobSchemaEnum(schema), table, _DefaultCountry)
        End Sub

        Public Sub New(ByVal schema As MyobSchemaVersionEnum2, ByVal table As MyobTableEnum)
            Initialise(schema, table, _DefaultCountry)
        End Sub

        Public Sub New(ByVal schema As MyobSchemaVersionEnum, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            Initialise(ConvertToNewMyobSchemaEnum(schema), table, country)
        End Sub

        Public Sub New(ByVal schema As MyobSchemaVersionEnum2, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            Initialise(schema, table, country)
        End Sub

        ''' <summary>
        ''' This leaves the table without fields or rows. Initialise2 or InitialiseWithCountry2 (or
        ''' their legacy forms) must be called before use, which lets COM clients create the object
        ''' first and configure it afterwards.
        ''' </summary>
        Public Sub New()

        End Sub

        Private Overloads Sub Initialise(ByVal schema As MyobSchemaVersionEnum, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            Initialise(ConvertToNewMyobSchemaEnum(schema), table, country)
        End Sub

        ''' <summary>
        ''' Members are assigned before the schema loads, so if loading throws they already hold the
        ''' new values while fields and rows keep their earlier contents. Calling this again
        ''' replaces the row collection with a new empty one, so rows already added are discarded.
        ''' </summary>
        Private Overloads Sub Initialise(ByVal schema As MyobSchemaVersionEnum2, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            'Initialise member variables
            _TableSchema = schema
            _Table = table
            _Country = country

            'Load our Schema
            LoadSchema(schema, table, country)

            'Load the rows object to hold our data
            _Rows = New MyobRecordCollection(_Fields, Me)
        End Sub

        Public Overloads Sub Initialise(ByVal schema As MyobSchemaVersionEnum, ByVal table As MyobTableEnum)
            Initialise(ConvertToNewMyobSchemaEnum(schema), table, _DefaultCountry)
        End Sub

        ''' <summary>
        ''' Initialises this object based on the Myob schema version and table specified when the MyobTable object
        ''' is initialised via the default constructor <see cref="New"/>.
        ''' </summary>
        ''' <param name="schema">The Myob schema version of the table to initialise.</param>
        ''' <param name="table">The Myob table type to initialise this object as.</param>
        ''' <remarks>
        ''' This overload of Initialise() always uses the default country, <see cref="DefaultCountry"/>. 
        ''' If it is necessary to initialise this MyobTable object using a different country, then the 
        ''' <see cref="InitialiseWithCountry2(MyobSchemaVersionEnum2, MyobTableEnum, MyobCountryEnum)"/> overload must be used.
        ''' </remarks>
        Public Overloads Sub Initialise2(ByVal schema As MyobSchemaVersionEnum2, ByVal table As MyobTableEnum)
            Initialise(schema, table, _DefaultCountry)
        End Sub

        ''' <summary>
        ''' Specifically initialises this object as a different country based on the Myob schema version and table specified 
        ''' when the MyobTable object is initialised via the default constructor <see cref="New"/>.
        ''' </summary>
        ''' <param name="schema">The Myob schema version of the table to initialise.</param>
        ''' <param name="table">The Myob table type to initialise this object as.</param>
        ''' <param name="country">The country you wish to initialise this object for.</param>
        Public Overloads Sub InitialiseWithCountry(ByVal schema As MyobSchemaVersionEnum, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            Initialise(ConvertToNewMyobSchemaEnum(schema), table, country)
        End Sub

        ''' <summary>
        ''' Specifically initialises this object as a different country based on the Myob schema version and table specified 
        ''' when the MyobTable object is initialised via the default constructor <see cref="New"/>.
        ''' </summary>
        ''' <param name="schema">The Myob schema version of the table to initialise.</param>
        ''' <param name="table">The Myob table type to initialise this object as.</param>
        ''' <param name="country">The country you wish to initialise this object for.</param>
        Public Overloads Sub InitialiseWithCountry2(ByVal schema As MyobSchemaVersionEnum2, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            Initialise(schema, table, country)
        End Sub

        ''' <summary>
        ''' Only the keys written by GetObjectData exist here. The schema must be reloaded before
        ''' the rows are read, because fields, validators, refetcher and read ID are never persisted
        ''' and are rebuilt from the embedded resource.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            'Deserialise our custom objects
            _Table = CType(System.Enum.ToObject(GetType(MyobTableEnum), info.GetValue("_Table", GetType(Integer))), MyobTableEnum)
            _TableSchema = CType(System.Enum.ToObject(GetType(MyobSchemaVersionEnum2), info.GetValue("_TableSchema", GetType(Integer))), MyobSchemaVersionEnum2)
            _Country = CType(System.Enum.ToObject(GetType(MyobCountryEnum), info.GetValue("_Country", GetType(Integer))), MyobCountryEnum)
            _Tag = info.GetValue("_Tag", GetType(Object))

            'Reload our Schema
            Me.LoadSchema(_TableSchema, _Table, _Country)

            'Deserialise our Row data
            _Rows = CType(info.GetValue("_Rows", GetType(MyobRecordCollection)), MyobRecordCollection)
        End Sub

        ''' <summary>
        ''' This runs after the whole object graph is deserialised. The rows are given the field
        ''' collection rebuilt by the constructor, since no field objects travel in the stream.
        ''' </summary>
        Public Sub OnDeserialization(ByVal sender As Object) Implements IDeserializationCallback.OnDeserialization
            'Re-couple our Rows object with the now re-instantiated Fields object
            _Rows.SchemaInternal = _Fields
        End Sub
        ''' <summary>
        ''' Because this class implements ISerializable, only the values added here are persisted,
        ''' and the NonSerialized marks on instance fields have no effect. Key names must match the
        ''' deserialisation constructor. Enums are stored as Integer, and Tag must itself be
        ''' serialisable or serialisation fails.
        ''' </summary>
        <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=True)> _
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            'Save non-serialisable objects
            info.AddValue("_Table", CType(_Table, Integer))
            info.AddValue("_TableSchema", CType(_TableSchema, Integer))
            info.AddValue("_Country", CType(_Country, Integer))
            info.AddValue("_Rows", _Rows)
            info.AddValue("_Tag", _Tag)

            'No need to save serialisable objects, as they will be handled
            'automatically by the .net framework.
        End Sub

#End Region

        ''' <summary>
        ''' Specifies the default country used when initialising a MyobTable object
        ''' using the basic <see cref="Initialise2(MyobSchemaVersionEnum2, MyobTableEnum)"/> method.
        ''' </summary>
        Public Shared Property DefaultCountry() As MyobCountryEnum
            Get
                Return _DefaultCountry
            End Get
            Set(ByVal Value As MyobCountryEnum)
                _DefaultCountry = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the Country for which this table is representing fields for.
        ''' </summary>
        Public ReadOnly Property Country() As MyobCountryEnum
            Get
                Return _Country
            End Get
        End Property

        ''' <summary>
        ''' Returns the SchemaVersion for which this table is representing fields for.
        ''' </summary>
        Public ReadOnly Property TableSchema() As MyobSchemaVersionEnum2
            Get
                Return _TableSchema
            End Get
        End Property

        ''' <summary>
        ''' Gets the name of the Table represented by this class.
        ''' </summary>
        Public ReadOnly Property TableName() As String
            Get
                Return Me.TableInfo.TableName
            End Get
        End Property

        ''' <summary>
        ''' Collection of field information indexed by column number.
        ''' </summary>
        Public ReadOnly Property Fields() As MyobFieldCollection
            Get
                Return _Fields
            End Get
        End Property

        ''' <summary>
        ''' Collection of row data contained in this Myob table
        ''' </summary>
        Public ReadOnly Property Rows() As MyobRecordCollection
            Get
                Return _Rows
            End Get
        End Property

        ''' <summary>
        ''' Returns information about the underlying Myob tables
        ''' </summary>
        ''' <remarks>The information is retrieved from Custom DotNet Attributes</remarks>
        Public ReadOnly Property TableInfo() As MyobTableInformationAttribute
            Get
                ' Every MyobTableEnum member must carry MyobTableInformationAttribute; GetValue(0)
                ' throws when the attribute is absent.
                Dim tableField As FieldInfo = GetType(MyobTableEnum).GetField(System.Enum.GetName(GetType(MyobTableEnum), _Table))
                Dim tableAttribute As MyobTableInformationAttribute = _
                  CType(tableField.GetCustomAttributes(GetType(MyobTableInformationAttribute), False).GetValue(0), MyobTableInformationAttribute)
                Return tableAttribute
            End Get
        End Property

        ''' <summary>
        ''' Returns information about the underlying Myob tables
        ''' </summary>
        ''' <remarks>The information is retrieved from Custom DotNet Attributes</remarks>
        Public ReadOnly Property SchemaInfo() As MyobSchemaVersionAttribute
            Get
                ' Every MyobSchemaVersionEnum2 member must carry MyobSchemaVersionAttribute;
                ' GetValue(0) throws when the attribute is absent.
                Dim schemaField As FieldInfo = GetType(MyobSchemaVersionEnum2).GetField(System.Enum.GetName(GetType(MyobSchemaVersionEnum2), _TableSchema))
                Dim schemaAttribute As MyobSchemaVersionAttribute = _
                  CType(schemaField.GetCustomAttributes(GetType(MyobSchemaVersionAttribute), False).GetValue(0), MyobSchemaVersionAttribute)
                Return schemaAttribute
            End Get
        End Property

        ''' <summary>
        ''' Returns information about which Myob table this object instance represents
        ''' </summary>
        Public ReadOnly Property TableType() As MyobTableEnum
            Get
                Return _Table
            End Get
        End Property

        ''' <summary>
        ''' Returns information about which Myob schema version this object instance represents
        ''' </summary>
        Public ReadOnly Property SchemaVersion() As MyobSchemaVersionEnum2
            Get
                Return _TableSchema
            End Get
        End Property

        ''' <summary>
        ''' Returns the table level validators for this table.
        ''' </summary>
        Public ReadOnly Property Validators() As IMyobRecordValidator()
            Get
                Return _Validators
            End Get
        End Property

        ''' <summary>
        ''' Returns the Unique Read ID for the Table
        ''' </summary>
        Public ReadOnly Property UniqueReadId() As MyobUniqueReadId
            Get
                Return _UniqueReadId
            End Get
        End Property

        Public ReadOnly Property Refetcher() As IMyobRefetchQuery
            Get
                Return _Refetcher
            End Get
        End Property

        ''' <summary>
        ''' Allows for an object to associated with a table within a logical grouping.
        ''' </summary>
        ''' <returns>User set object associated with a table.</returns>
        Public Property Tag() As <MarshalAs(UnmanagedType.IUnknown)> Object
            Get
                Return _Tag
            End Get
            Set(ByVal Value As Object)
                _Tag = Value
            End Set
        End Property

        ''' <summary>
        ''' Generates a new blank row of the current table
        ''' </summary>
        ''' <returns>A new blank row of the current table</returns>
        Public Function NewRow() As MyobRecord
            ' The new row is not added to Rows; pass it to AddRow to include it.
            Return New MyobRecord(_Fields, Me)
        End Function

        ''' <summary>
        ''' Adds a user created row to the list of rows in the current table
        ''' </summary>
        ''' <param name="row">A user created row for the current table</param>
        Public Sub AddRow(ByVal row As MyobRecord)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Loads the XML Document containing items from the schema
        ''' </summary>
        ''' <param name="schema">The schema version to load TableType information for</param>
        ''' <param name="table">The table to load TableType information for</param>
        ''' <param name="country">The country to load TableType information for</param>
        ''' <remarks>This function is called on a per Myob instance basis</remarks>
        Private Sub LoadSchema(ByVal schema As MyobSchemaVersionEnum2, ByVal table As MyobTableEnum, ByVal country As MyobCountryEnum)
            'Set up our collection to hold the field information items
            Dim newFields As New MyobFieldCollection(Me)

            'Get the value for the version of Myob for which we are initialising
            Dim schemaField As FieldInfo = GetType(MyobSchemaVersionEnum2).GetField(System.Enum.GetName(GetType(MyobSchemaVersionEnum2), schema))
            Dim schemaAttribute As MyobSchemaVersionAttribute = _
               CType(schemaField.GetCustomAttributes(GetType(MyobSchemaVersionAttribute), False).GetValue(0), MyobSchemaVersionAttribute)
            Dim mv As Double = schemaAttribute.SchemaVersion

            'Get the value of the table in which we are interested
            Dim tableField As FieldInfo = GetType(MyobTableEnum).GetField(System.Enum.GetName(GetType(MyobTableEnum), table))
            Dim tableAttribute As MyobTableInformationAttribute = _
               CType(tableField.GetCustomAttributes(GetType(MyobTableInformationAttribute), False).GetValue(0), MyobTableInformationAttribute)

            ' Each MyobCountryEnum member must carry MyobCountryCodeAttribute. The code is
            ' compared case-insensitively with the schema's countryCode attribute using the
            ' current culture.
            Dim mc As String = CType(GetType(MyobCountryEnum).GetField(System.Enum.GetName(GetType(MyobCountryEnum), country)).GetCustomAttributes(GetType(MyobCountryCodeAttribute), False).GetValue(0), MyobCountryCodeAttribute).CountryCode

            Dim validators As New ArrayList
            _Refetcher = Nothing
            _UniqueReadId = Nothing

            'Load the stream from within the dll
            Using st As IO.Stream = Me.GetType().Assembly.GetManifestResourceStream(SchemaFileEmbedded)

                'Create a gzip decompression stream
                Using dec As New System.IO.Compression.GZipStream(st, System.IO.Compression.CompressionMode.Decompress, False)

                    'Load the decompressed xml into a document
                    Dim x As New System.Xml.XmlDocument
                    x.Load(dec)

                    Dim tblListing As System.Xml.XmlNodeList = x.GetElementsByTagName("schema")

                    ' Every schema element whose version and country match is processed, so the
                    ' XML should hold exactly one match per version, country and table.
                    For Each myobSchema As System.Xml.XmlNode In tblListing
                        If System.Xml.XmlConvert.ToDouble(myobSchema.Attributes("version").Value) = mv AndAlso _
                          String.Equals(myobSchema.Attributes("countryCode").Value, mc, System.StringComparison.CurrentCultureIgnoreCase) Then

                            'Read the table configurations
                            For Each mySchemaTable As System.Xml.XmlNode In myobSchema
                                ' Table names are matched case-insensitively via ToLower.
                                If mySchemaTable.Name.ToLower() = tableAttribute.TableName.ToLower() Then

                                    ' idx restarts at 0 for each matching table element, so a
                                    ' second match would append fields with repeated indexes. Only
                                    ' "field" elements advance it: field, validator, field gives
                                    ' indexes 0 and 1.
                                    Dim idx As Integer = 0
                                    'Work to get all the fields
                                    For Each tmpField As System.Xml.XmlNode In mySchemaTable.ChildNodes
                                        If tmpField.Name = "field" Then
                                            'Create the thing to hold the field info

                                            Dim fieldDotNetType As Type = Type.GetType(tmpField.Attributes("DotNetType").Value, True, False)

                                            ' DotNetType, DataType, FieldName, RequiredField,
                                            ' IdentifyingField and MinimumApplicationVersion are
                                            ' mandatory on every field element; a missing one
                                            ' gives a null attribute and throws. Type.GetType with
                                            ' throwOnError True fails when the type name cannot be
                                            ' resolved.
                                            Dim newMyobField As MyobFieldInfo

                                            ' Only String fields receive the Size attribute; for
                                            ' other types it is not read.
                                            If fieldDotNetType Is GetType(String) Then
                                                'String field - a comment etc.
                                                newMyobField = New MyobFieldInfo(fieldDotNetType, _
                                                  CType(Convert.ToInt32(tmpField.Attributes("DataType").Value), OleDbType), _
                                                  idx, tmpField.Attributes("FieldName").Value, Me, Convert.ToInt32(tmpField.Attributes("Size").Value))
                                            Else
                                                newMyobField = New MyobFieldInfo(fieldDotNetType, _
                                                    CType(Convert.ToInt32(tmpField.Attributes("DataType").Value), OleDbType), _
                                                    idx, tmpField.Attributes("FieldName").Value, Me)
                                            End If

                                            'Set the field to required, if needed
                                            newMyobField.RequiredInternal = tmpField.Attributes("RequiredField").Value <> "0"

                                            If tmpField.Attributes("UniqueReadColumn") IsNot Nothing Then
                                                newMyobField.UniqueReadColumnInternal = tmpField.Attributes("UniqueReadColumn").Value
                                            End If

                                            ' Any value other than "0" counts as true, including
                                            ' "false" or an empty string.
                                            newMyobField.IdentifyingFieldInternal = tmpField.Attributes("IdentifyingField").Value <> "0"

                                            ' Enum.Parse is case-sensitive and accepts a member
                                            ' name or a numeric string; an unknown name throws
                                            ' ArgumentException.
                                            newMyobField.MinimumApplicationVersionInternal = CType([Enum].Parse(GetType(MyobApplicationEnum), tmpField.Attributes("MinimumApplicationVersion").Value), MyobApplicationEnum)

                                            ' When LineItemField is absent the field keeps its
                                            ' default value.
                                            If tmpField.Attributes("LineItemField") IsNot Nothing Then
                                                newMyobField.LineItemFieldInternal = tmpField.Attributes("LineItemField").Value <> "0"
                                            End If

                                            'Set the field mangler, if needed
                                            If tmpField.Attributes("ManglerType") IsNot Nothing Then
                                                ' The mangler is created through its public
                                                ' parameterless constructor, one new instance per
                                                ' field on every schema load.
                                                Dim t As Type = Type.GetType(tmpField.Attributes("ManglerType").Value, True, False)
                                                If GetType(IMyobFieldMangler).IsAssignableFrom(t) Then
                                                    newMyobField.ManglerInternal = CType(t.InvokeMember(".ctor", BindingFlags.CreateInstance, Nothing, t, New System.Object() {}), IMyobFieldMangler)
                                                Else
                                                    Throw New MyobSchemaXmlException("Invalid field mangler type '" & t.Name & "' found for table '" & tableAttribute.TableName & "'. Field manglers must implement IMyobFieldMangler.")
                                                End If
                                            End If

                                            If tmpField.Attributes("ValidatorTypes") IsNot Nothing Then
                                                Dim validation As New ArrayList()
                                                Dim validatorTypes As String = tmpField.Attributes("ValidatorTypes").Value

                                                'Some custom stuff to handle a validator type that can be a comma separated
                                                'string of validators, rather than just the one.
                                                Dim typeName As String
                                                Dim t As Type
                                                ' The list is split on commas, so each entry must
                                                ' resolve from its bare type name; an
                                                ' assembly-qualified name would be cut apart at its
                                                ' own commas.
                                                Dim typeNames() As String = validatorTypes.Split(New Char() {","c})
                                                For Each typeName In typeNames
                                                    t = Type.GetType(typeName.Trim())
                                                    ' Type.GetType without throwOnError returns Nothing
                                                    ' for an unknown name, which is turned into the
                                                    ' schema exception here.
                                                    If t IsNot Nothing AndAlso GetType(IMyobFieldValidator).IsAssignableFrom(t) Then
                                                        validation.Add(CType(t.InvokeMember(".ctor", BindingFlags.CreateInstance, Nothing, t, New System.Object() {}), IMyobFieldValidator))
                                                    Else
                                                        Throw New MyobSchemaXmlException("Invalid field validator type '" & If(t IsNot Nothing, t.Name, typeName.Trim()) & "' found for table '" & tableAttribute.TableName & "'. Field validators must implement IMyobFieldValidator.")
                                                    End If
                                                Next

                                                ' Validators are stored in the order they are listed
                                                ' in the attribute.
                                                newMyobField.ValidatorsInternal = CType(validation.ToArray(GetType(IMyobFieldValidator)), IMyobFieldValidator())
                                            End If

                                            'Increment our zero based index.
                                            idx += 1

                                            'Add the field to the fields collection
                                            newFields.Add(newMyobField)

                                        ElseIf tmpField.Name = "validator" AndAlso tmpField.Attributes("Type").Value <> String.Empty Then

                                            ' Record validators are instantiated through a public
                                            ' parameterless constructor, in document order.
                                            Dim t As Type = Type.GetType(tmpField.Attributes("Type").Value, True, False)
                                            If GetType(IMyobRecordValidator).IsAssignableFrom(t) Then
                                                validators.Add(CType(Activator.CreateInstance(t, New System.Object() {}), IMyobRecordValidator))
                                            Else
                                                Throw New MyobSchemaXmlException("Invalid record validator type '" & t.Name & "' found for table '" & tableAttribute.TableName & "'. Record validators must implement IMyobRecordValidator.")
                                            End If

                                        ElseIf tmpField.Name = "refetcher" AndAlso tmpField.Attributes("Type").Value <> String.Empty Then

                                            Dim t As Type = Type.GetType(tmpField.Attributes("Type").Value, True, False)
                                            If GetType(IMyobRefetchQuery).IsAssignableFrom(t) Then
                                                ' If several refetcher elements appear, the last one
                                                ' is kept.
                                                _Refetcher = CType(Activator.CreateInstance(t, New System.Object() {}), IMyobRefetchQuery)
                                            Else
                                                Throw New MyobSchemaXmlException("Invalid refetcher type '" & t.Name & "' found for table '" & tableAttribute.TableName & "'. Record refetchers must implement IMyobRefetchQuery.")
                                            End If

                                        ElseIf (tmpField.Name = "readID") Then
                                            ' The read ID is created only when all four attributes
                                            ' are present and non-empty; otherwise the element is
                                            ' ignored.
                                            If tmpField.Attributes("SelectFieldName") IsNot Nothing AndAlso tmpField.Attributes("SelectFieldName").Value <> String.Empty AndAlso _
                                               tmpField.Attributes("TableName") IsNot Nothing AndAlso tmpField.Attributes("TableName").Value <> String.Empty AndAlso _
                                               tmpField.Attributes("FilterFieldName") IsNot Nothing AndAlso tmpField.Attributes("FilterFieldName").Value <> String.Empty AndAlso _
                                               tmpField.Attributes("WriteFieldName") IsNot Nothing AndAlso tmpField.Attributes("WriteFieldName").Value <> String.Empty Then
                                                _UniqueReadId = New MyobUniqueReadId(tmpField.Attributes("TableName").Value, _
                                                      tmpField.Attributes("SelectFieldName").Value, _
                                                          tmpField.Attributes("FilterFieldName").Value, _
                                                            tmpField.Attributes("WriteFieldName").Value)
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If

                    Next
                End Using
            End Using


            ' No fields means no schema element matched this version, country and table, or the
            ' matching table lists no field elements.
            If newFields.Count = 0 Then
                Throw New MyobSchemaXmlException(String.Format("Unable to read the xml schema definition of Myob Write tables for schema: '{0}', table: '{1}' and country: '{2}'.", schema, table, country))
            End If

            'Load all the fields into the local Fields class
            _Fields = newFields

            'Load all the record validators into the local Validators class
            _Validators = Nothing
            If validators.Count > 0 Then
                ' When the table has no record validators, _Validators stays Nothing rather than
                ' an empty array, and the Validators property returns Nothing.
                _Validators = CType(validators.ToArray(GetType(IMyobRecordValidator)), IMyobRecordValidator())
            End If

        End Sub

        ''' <summary>
        ''' Two tables are equal when their field and row collections are equal; country, schema and
        ''' Tag are not compared directly. An instance made by the parameterless constructor and
        ''' never initialised has no fields, so this throws.
        ''' </summary>
        Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Me.GetType IsNot obj.GetType Then Return False
            If Object.ReferenceEquals(Me, obj) Then Return True

            Dim othertable As MyobTable = CType(obj, MyobTable)
            Return (_Fields.Equals(othertable._Fields) _
            AndAlso _Rows.Equals(othertable._Rows))

        End Function

        Public Overloads Overrides Function GetHashCode() As Integer
            ' This combines the same two members that Equals compares, so hash codes stay
            ' consistent with it.
            Return _Fields.GetHashCode() Xor _Rows.GetHashCode() Xor GetType(MyobTable).GetHashCode()
        End Function

        Public Overloads Overrides Function ToString() As String
            Return ToString(False)
        End Function

        Public Overloads Function ToString(ByVal showAllColumnData As Boolean) As String
            Return ToString(showAllColumnData, False)
        End Function

        Public Overloads Function ToString(ByVal showAllColumnData As Boolean, ByVal showLineItemRows As Boolean) As String
            Dim sb As New StringBuilder
            sb.AppendFormat("Table: {0}{1}", Me.TableName, Environment.NewLine)
            sb.AppendFormat("Schema Version: {0}{1}", Me.SchemaInfo.SchemaVersion, Environment.NewLine)
            ' Argument {1} is the newline, so the row text has a line break both before and after
            ' it.
            sb.AppendFormat("Rows: {1}{0}{1}", Me.Rows.ToString(showAllColumnData, showLineItemRows), Environment.NewLine)
            Return sb.ToString
        End Function

        ''' <summary>
        ''' The legacy enum is mapped through its version attribute with exact Double comparisons,
        ''' e.g. 12.4 gives Version124. An unmapped version returns Nothing, which for an enum is
        ''' its zero value, not a null.
        ''' </summary>
        Private Function ConvertToNewMyobSchemaEnum(ByVal old As MyobSchemaVersionEnum) As MyobSchemaVersionEnum2
            Dim schemaField As FieldInfo = GetType(MyobSchemaVersionEnum).GetField(System.Enum.GetName(GetType(MyobSchemaVersionEnum), old))
            Dim schemaAttribute As MyobSchemaVersionAttribute = _
               CType(schemaField.GetCustomAttributes(GetType(MyobSchemaVersionAttribute), False).GetValue(0), MyobSchemaVersionAttribute)
            Dim v As Double = schemaAttribute.SchemaVersion
            If v = 8 Then
                Return MyobSchemaVersionEnum2.Version80
            ElseIf v = 10.4 Then
                Return MyobSchemaVersionEnum2.Version104
            ElseIf v = 11.1 Then
                Return MyobSchemaVersionEnum2.Version111
            ElseIf v = 12 Then
                Return MyobSchemaVersionEnum2.Version120
            ElseIf v = 12.4 Then
                Return MyobSchemaVersionEnum2.Version124
            ElseIf v = 12.5 Then
                Return MyobSchemaVersionEnum2.Version125
            ElseIf v = 13.5 Then
                Return MyobSchemaVersionEnum2.Version135
            ElseIf v = 14 Then
                Return MyobSchemaVersionEnum2.Version140
            Else
                Return Nothing
            End If
        End Function

    End Class

    ''' <summary>
    ''' Describes a Unique Read ID tied to a Table
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual), _
     Guid("8459DB96-0B1E-4cb2-8D76-B450324A35A4"), _
     ComVisible(True)> _
    Public Class MyobUniqueReadId
        ''' <summary>
        ''' This constructor is Friend, so instances come only from the schema load and cannot be
        ''' created by COM or external callers.
        ''' </summary>
        Friend Sub New(ByVal readTableName As String, ByVal readSelectFieldName As String, ByVal readFilterFieldName As String, ByVal writeFieldName As String)
            _ReadTableName = readTableName
            _ReadSelectFieldName = readSelectFieldName
            _ReadFilterFieldName = readFilterFieldName
            _WriteFieldName = writeFieldName
        End Sub

        Dim _ReadTableName As String
        Dim _ReadSelectFieldName As String
        Dim _ReadFilterFieldName As String
        Dim _WriteFieldName As String

#Region "Public Properties"

        ''' <summary>
        ''' Gets the name of the Table field to read
        ''' </summary>
        Public ReadOnly Property ReadTableName() As String
            Get
                Return _ReadTableName
            End Get
        End Property

        ''' <summary>
        ''' Gets the name of the Read Field to read
        ''' </summary>
        Public ReadOnly Property ReadSelectFieldName() As String
            Get
                Return _ReadSelectFieldName
            End Get
        End Property

        ''' <summary>
        ''' Gets the name of the Filter Field to read
        ''' </summary>
        Public ReadOnly Property ReadFilterFieldName() As String
            Get
                Return _ReadFilterFieldName
            End Get
        End Property

        ''' <summary>
        ''' Gets the name of the Write Field to read
        ''' </summary>
        Public ReadOnly Property WriteFieldName() As String
            Get
                Return _WriteFieldName
            End Get
        End Property

#End Region

    End Class

End Namespace
