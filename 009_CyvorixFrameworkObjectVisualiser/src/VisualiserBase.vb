' Base class for visualisers that render an object graph as indented text into one StringBuilder.
' A visualiser is configured with an object, a maximum depth and two lookups. One maps exact
' runtime types to formatting delegates for simple values. The other lists visualiser types for
' complex values. ToString clears state and calls the derived Visualise. For nested objects,
' VisualiseComplexObject picks the most specific registered visualiser and copies its own builder,
' collections, indent, depth and visited list into it before calling its Visualise. All output
' therefore lands in the parent's buffer and shares one depth limit.
Imports System.Reflection
Imports System.Text

Public MustInherit Class VisualiserBase
  Implements IVisualiser

#Region " Constants "
  ''' <summary>
  ''' Spaces written per indent level by AddIndent, so an indent depth of 3 gives 6 spaces.
  ''' </summary>
  Public Const IndentLevelCharacters As Integer = 2
  ''' <summary>
  ''' Used by the DateTime formatter. It gives milliseconds and the UTC offset, for example
  ''' "2001-02-03 04:05:06.007 +01:00".
  ''' </summary>
  Public Const DateTimeFormatString As String = "yyyy-MM-dd HH:mm:ss.fff zzzz"
  ''' <summary>
  ''' With a limit of 1, any nested visualiser whose CountRecursion is True is replaced by "&lt;Max
  ''' Depth&gt;" at the top level, because 0 + 1 &gt;= 1.
  ''' </summary>
  Public Const DefaultMaxDepth As Integer = 1
#End Region

#Region " Public Constructors "
  Public Sub New()
    ' To parameterless constructor for usage from designers and the like.
    InitialiseObject(Nothing, DefaultMaxDepth, Nothing, Nothing)
  End Sub
  Public Sub New(ByVal obj As Object)
    InitialiseObject(obj, DefaultMaxDepth, Nothing, Nothing)
  End Sub
  Public Sub New(ByVal maxDepth As Integer)
    InitialiseObject(Nothing, maxDepth, Nothing, Nothing)
  End Sub
  Public Sub New(ByVal obj As Object, ByVal maxDepth As Integer)
    InitialiseObject(obj, maxDepth, Nothing, Nothing)
  End Sub
  Public Sub New(ByVal obj As Object, ByVal maxDepth As Integer, ByVal complexTypeVisualisers As VisualiserCollection)
    InitialiseObject(obj, maxDepth, complexTypeVisualisers, Nothing)
  End Sub
  Public Sub New(ByVal obj As Object, ByVal maxDepth As Integer, ByVal complexTypeVisualisers As VisualiserCollection, ByVal basicTypeVisualisers As BasicTypeVisualiserCollection)
    InitialiseObject(obj, maxDepth, complexTypeVisualisers, basicTypeVisualisers)
  End Sub

  ''' <summary>
  ''' Shared by every constructor. It throws ArgumentException for a depth of zero or less. It
  ''' substitutes freshly built default collections when either collection argument is Nothing.
  ''' </summary>
  Private Sub InitialiseObject(ByVal obj As Object, ByVal maxDepth As Integer, ByVal complexTypeVisualisers As VisualiserCollection, ByVal basicTypeVisualisers As BasicTypeVisualiserCollection)
    ' A Nothing object is not assigned here, so _AssignedNull stays False and ToString keeps
    ' throwing until ObjToDisplay is set explicitly.
    If obj IsNot Nothing Then
      Me.ObjToDisplay = obj
    End If

    If maxDepth <= 0 Then
      Throw New System.ArgumentException("maxDepth must be greater than zero.", "maxDepth")
    Else
      _MaxRecursionDepth = maxDepth
    End If

    If complexTypeVisualisers IsNot Nothing Then
      _ComplexTypeVisualisers = complexTypeVisualisers
    Else
      _ComplexTypeVisualisers = GetDefaultComplexTypeVisualisers()
    End If

    If basicTypeVisualisers IsNot Nothing Then
      _BasicTypeVisualisers = basicTypeVisualisers
    Else
      _BasicTypeVisualisers = GetDefaultBasicVisualisers()
    End If
  End Sub
#End Region

#Region " IVisualiser Implementation "
#Region " Fields "
  Private _IndentDepth As Integer
  Private _RecursionDepth As Integer
  ''' <summary>
  ''' Defaults to DefaultMaxDepth even before InitialiseObject runs. Every constructor then
  ''' overwrites it with a value that has been checked to be positive.
  ''' </summary>
  Private _MaxRecursionDepth As Integer = DefaultMaxDepth
  Protected _ObjToDisplay As Object
  ''' <summary>
  ''' Set only by the ObjToDisplay setter. It lets ToString tell an explicit Nothing, which is
  ''' allowed, apart from a property never set, which throws.
  ''' </summary>
  Protected _AssignedNull As Boolean
  Protected _ObjType As System.Type
  Private _Str As New StringBuilder
  ''' <summary>
  ''' Objects already visited. A parent replaces a nested visualiser's list with its own, so one
  ''' list serves a whole traversal.
  ''' </summary>
  Private _HitObjectReferences As New System.Collections.ArrayList
  Private _ComplexTypeVisualisers As VisualiserCollection
  Private _BasicTypeVisualisers As BasicTypeVisualiserCollection
  ''' <summary>
  ''' Process-wide default basic formatters, built on first read of BasicVisualisers and shared by
  ''' all instances. Each instance's _BasicTypeVisualisers is a separate collection.
  ''' </summary>
  Private Shared _BasicVisualisersCached As BasicTypeVisualiserCollection
#End Region

  ''' <summary>
  ''' When True, nesting this visualiser raises the depth by one and is subject to the max-depth
  ''' check in VisualiseComplexObject. When False, the depth passes through unchanged.
  ''' </summary>
  Public MustOverride ReadOnly Property CountRecursion() As Boolean Implements IVisualiser.CountRecursion
  Public MustOverride ReadOnly Property Type() As System.Type Implements IVisualiser.Type
  Public MustOverride Sub Visualise() Implements IVisualiser.Visualise
  Protected MustOverride Sub VisualiseHeader()
  Protected MustOverride Sub VisualiseDetail()

  Protected Property IndentDepth() As Integer
    Get
      Return _IndentDepth
    End Get
    Set(ByVal Value As Integer)
      _IndentDepth = Value
    End Set
  End Property
  Public WriteOnly Property IndentLevel() As Integer Implements IVisualiser.IndentLevel
    Set(ByVal Value As Integer)
      _IndentDepth = Value
    End Set
  End Property

  Protected Property RecursionDepth() As Integer
    Get
      Return _RecursionDepth
    End Get
    Set(ByVal Value As Integer)
      _RecursionDepth = Value
    End Set
  End Property
  ''' <summary>
  ''' Private, so outside callers can set the depth only through the IVisualiser interface, as
  ''' VisualiseComplexObject does. Derived classes use the protected RecursionDepth instead.
  ''' </summary>
  Private WriteOnly Property RecursionDepth_Setter() As Integer Implements IVisualiser.RecursionDepth
    Set(ByVal Value As Integer)
      _RecursionDepth = Value
    End Set
  End Property

  Public Property MaxRecursionDepth() As Integer Implements IVisualiser.MaxRecursionDepth
    Get
      Return _MaxRecursionDepth
    End Get
    Set(ByVal Value As Integer)
      If Value <= 0 Then
        Throw New System.ArgumentException("MaxRecursionDepth must be greater than zero.")
      End If
      _MaxRecursionDepth = Value
    End Set
  End Property

  ''' <summary>
  ''' Records the runtime type for derived visualisers. It rejects any object whose type is not
  ''' assignable to this visualiser's Type.
  ''' </summary>
  Public WriteOnly Property ObjToDisplay() As Object Implements IVisualiser.ObjToDisplay
    Set(ByVal Value As Object)
      _ObjToDisplay = Value

      If _ObjToDisplay Is Nothing Then
        _AssignedNull = True
      Else
        _AssignedNull = False
      End If

      If _AssignedNull = False Then
        _ObjType = _ObjToDisplay.GetType()

        ' For example, if Type returns ICollection, assigning a String throws, while assigning an
        ' ArrayList passes.
        If Type.IsAssignableFrom(_ObjType) = False Then
          Throw New ArgumentException("GenericObjectFormatter object to display must be of type Object.", "obj")
        End If
      End If
    End Set
  End Property

  Protected Property ResultString() As StringBuilder
    Get
      Return _Str
    End Get
    Set(ByVal Value As StringBuilder)
      _Str = Value
    End Set
  End Property
  ''' <summary>
  ''' Replaces the buffer rather than copying it, so a nested visualiser writes straight into its
  ''' parent's output.
  ''' </summary>
  Public WriteOnly Property StringBuilder() As StringBuilder Implements IVisualiser.StringBuilder
    Set(ByVal Value As StringBuilder)
      _Str = Value
    End Set
  End Property

  Public ReadOnly Property Result() As String Implements IVisualiser.Result
    Get
      Return _Str.ToString()
    End Get
  End Property

  Protected Property HitObjectReferences() As System.Collections.ArrayList
    Get
      Return _HitObjectReferences
    End Get
    Set(ByVal Value As System.Collections.ArrayList)
      _HitObjectReferences = Value
    End Set
  End Property
  Public WriteOnly Property HitObjects() As System.Collections.ArrayList Implements IVisualiser.HitObjects
    Set(ByVal Value As System.Collections.ArrayList)
      _HitObjectReferences = Value
    End Set
  End Property

  ''' <summary>
  ''' Lazily refills with the defaults if the collection was set to Nothing, so
  ''' GetMostSpecificVisualiser always has a collection to search.
  ''' </summary>
  Public Property ComplexTypeVisualisers() As VisualiserCollection Implements IVisualiser.ComplexTypeVisualisers
    Get
      If _ComplexTypeVisualisers Is Nothing Then
        _ComplexTypeVisualisers = GetDefaultComplexTypeVisualisers()
      End If
      Return _ComplexTypeVisualisers
    End Get
    Set(ByVal Value As VisualiserCollection)
      _ComplexTypeVisualisers = Value
    End Set
  End Property
  ''' <summary>
  ''' Returns a new collection on each call, so callers can change it without touching other
  ''' instances.
  ''' </summary>
  Public Function GetDefaultComplexTypeVisualisers() As VisualiserCollection
    Dim complexTypeVisualisers As New VisualiserCollection
    complexTypeVisualisers.Add(GetType(GenericObjectVisualiser))
    complexTypeVisualisers.Add(GetType(CollectionVisualiser))
    Return complexTypeVisualisers
  End Function

  Public Property BasicTypeVisualisers() As BasicTypeVisualiserCollection Implements IVisualiser.BasicTypeVisualisers
    Get
      Return _BasicTypeVisualisers
    End Get
    Set(ByVal Value As BasicTypeVisualiserCollection)
      _BasicTypeVisualisers = Value
    End Set
  End Property
  ''' <summary>
  ''' Built once and cached in the shared field, unlike the per-instance BasicTypeVisualisers, which
  ''' InitialiseObject builds anew for each object.
  ''' </summary>
  Protected Shared ReadOnly Property BasicVisualisers() As BasicTypeVisualiserCollection
    Get
      If _BasicVisualisersCached Is Nothing Then
        _BasicVisualisersCached = GetDefaultBasicVisualisers()
      End If
      Return _BasicVisualisersCached
    End Get
  End Property

  ''' <summary>
  ''' Keys are exact runtime types. A type that is not listed, such as UInt32 or an enum, falls back
  ''' to the quoted ToString in ObjectToString.
  ''' </summary>
  Public Shared Function GetDefaultBasicVisualisers() As BasicTypeVisualiserCollection
    Dim toReturn As New BasicTypeVisualiserCollection
    toReturn.Add(GetType(Boolean), New BasicTypeVisualiser(GetType(Boolean), AddressOf VisualiseBoolean))
    toReturn.Add(GetType(Int32), New BasicTypeVisualiser(GetType(Int32), AddressOf VisualiseInt32))
    toReturn.Add(GetType(String), New BasicTypeVisualiser(GetType(String), AddressOf VisualiseString))
    toReturn.Add(GetType(Double), New BasicTypeVisualiser(GetType(Double), AddressOf VisualiseDouble))
    toReturn.Add(GetType(Decimal), New BasicTypeVisualiser(GetType(Decimal), AddressOf VisualiseDecimal))
    toReturn.Add(GetType(DateTime), New BasicTypeVisualiser(GetType(DateTime), AddressOf VisualiseDateTime))
    toReturn.Add(GetType(Single), New BasicTypeVisualiser(GetType(Single), AddressOf VisualiseSingle))
    toReturn.Add(GetType(Long), New BasicTypeVisualiser(GetType(Long), AddressOf VisualiseInt64))
    toReturn.Add(GetType(Int16), New BasicTypeVisualiser(GetType(Int16), AddressOf VisualiseInt16))
    toReturn.Add(GetType(Byte), New BasicTypeVisualiser(GetType(Byte), AddressOf VisualiseByte))
    toReturn.Add(GetType(Char), New BasicTypeVisualiser(GetType(Char), AddressOf VisualiseChar))

    Return toReturn
  End Function

#Region " Default Basic Type Visualiser Delegates "
  ''' <summary>
  ''' Each default formatter appends its value wrapped in single quotes to the given builder. Only
  ''' the culture-sensitive numeric and date types use explicit format strings.
  ''' </summary>
  Private Shared Sub VisualiseBoolean(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", obj.ToString())
  End Sub
  Private Shared Sub VisualiseInt32(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", obj.ToString())
  End Sub
  Private Shared Sub VisualiseString(ByVal obj As Object, ByVal str As StringBuilder)
    ' The length before appending marks where this value starts, so the replacement below touches
    ' only the newly written text.
    Dim index As Integer = str.Length
    str.AppendFormat("'{0}'", CStr(obj))
    ' Null characters are shown as a visible box, so for example "a" & NullChar becomes 'a□'.
    str.Replace(ControlChars.NullChar, "□"c, index, str.Length - index)
  End Sub
  Private Shared Sub VisualiseDouble(ByVal obj As Object, ByVal str As StringBuilder)
    ' Rounds to one decimal place, so 3.14159 gives '3.1' and 2 gives '2.0'. The same rule applies
    ' to Decimal and Single below.
    str.AppendFormat("'{0}'", CDbl(obj).ToString("0.0"))
  End Sub
  Private Shared Sub VisualiseDecimal(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", CDec(obj).ToString("0.0"))
  End Sub
  Private Shared Sub VisualiseDateTime(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", CDate(obj).ToString(VisualiserBase.DateTimeFormatString))
  End Sub
  Private Shared Sub VisualiseSingle(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", CSng(obj).ToString("0.0"))
  End Sub
  Private Shared Sub VisualiseInt64(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", obj.ToString())
  End Sub
  Private Shared Sub VisualiseInt16(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", obj.ToString())
  End Sub
  Private Shared Sub VisualiseByte(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", obj.ToString())
  End Sub
  Private Shared Sub VisualiseChar(ByVal obj As Object, ByVal str As StringBuilder)
    str.AppendFormat("'{0}'", CChar(obj))
  End Sub
#End Region

#Region " Public Methods "
  ''' <summary>
  ''' Renders from scratch on each call, so repeated calls return the same text instead of piling
  ''' output up in the builder.
  ''' </summary>
  Public Overrides Function ToString() As String Implements IVisualiser.ToString
    ' An explicit Nothing falls through to Visualise. When ObjToDisplay was never set,
    ' _AssignedNull is False with no object, so the call throws.
    If Me._AssignedNull = True AndAlso Me._ObjToDisplay Is Nothing Then
      ' No op here.
    ElseIf Me._AssignedNull = True OrElse Me._ObjToDisplay Is Nothing Then
      Throw New InvalidOperationException("You must set the ObjToDisplay property before you can call ToString().")
    End If
    Reset()
    Visualise()
    Return _Str.ToString
  End Function
  ''' <summary>
  ''' Returns depth and indent to zero before the builder is cleared, so a reused visualiser starts
  ''' at the top level again.
  ''' </summary>
  Public Sub Reset() Implements IVisualiser.Reset
    ResetDepth()
    ' Since the logic below calls pieces of GOF in place of methods on StringBuilder
    ' (otherwise we get networks of method calls) we manually clear the string builder
    ' here.
    _Str.Remove(0, _Str.Length)
  End Sub

  Protected Sub ResetDepth()
    _RecursionDepth = 0
    _IndentDepth = 0
  End Sub

  ''' <summary>
  ''' A property counts as indexed when its getter takes parameters, as a default Item(index)
  ''' property does.
  ''' </summary>
  Protected Function IsIndexedProperty(ByVal propInfo As PropertyInfo) As Boolean
    Dim indexers As ParameterInfo() = propInfo.GetIndexParameters()
    If indexers Is Nothing OrElse indexers.Length = 0 Then
      Return False
    Else
      Return True
    End If
  End Function
  ''' <summary>
  ''' Appends a header of the form "Name &lt;[*]Type[indexer types] (runtime type)&gt;". A shared
  ''' property Count of type Int32 with value 5 gives "Count &lt;*Int32 (Int32)&gt;". A String
  ''' property holding Nothing gives "Name &lt;String ()&gt;".
  ''' </summary>
  Public Overridable Sub PropertyDescriptor(ByVal propInfo As PropertyInfo) Implements IVisualiser.PropertyDescriptor
    _Str.AppendFormat("{0} <", propInfo.Name)
    Dim getter As MethodInfo = propInfo.GetGetMethod()
    ' The star marks a shared property. GetGetMethod returns only a public getter, so a property
    ' without one gets no star.
    If getter IsNot Nothing AndAlso getter.IsStatic Then
      _Str.Append("*"c)
    End If
    ' Type,() or Type,[1, System.String, {1D, System.Int32}]
    _Str.Append(propInfo.PropertyType.Name)
    ' Here we need to check for indexers.
    Dim isIndexed As Boolean
    Dim indexers As ParameterInfo() = propInfo.GetIndexParameters()
    If indexers IsNot Nothing AndAlso indexers.Length <= 0 Then
      isIndexed = False
    Else
      isIndexed = True
    End If
    If isIndexed Then
      _Str.Append("[")
      For Each index As ParameterInfo In indexers
        _Str.AppendFormat("{0}, ", index.ParameterType.Name)
      Next
      ' Drops the ", " left after the last parameter, so an indexer taking Int32 and String is
      ' shown as "[Int32, String]".
      _Str.Remove(_Str.Length - 2, 2)
      _Str.Append("]")
    End If
    _Str.Append(" ")
    If isIndexed = False Then
      ' Runs the property getter on the displayed object, so any exception it throws reaches the
      ' caller. Indexed properties are skipped, since they cannot be read without arguments.
      Dim o As Object = propInfo.GetValue(_ObjToDisplay, Nothing)
      If o IsNot Nothing Then
        _Str.AppendFormat("({0})", o.GetType().Name)
      Else
        _Str.Append("()")
      End If
    End If
    _Str.Append(">")
  End Sub

  ''' <summary>
  ''' Formats a leaf value. Nothing gives "&lt;Null&gt;". A value whose exact runtime type has a
  ''' registered formatter uses that formatter. Anything else gives its ToString in single quotes.
  ''' </summary>
  Public Sub ObjectToString(ByVal obj As Object) Implements IVisualiser.ObjectToString
    If obj Is Nothing Then
      _Str.Append("<Null>")
    Else
      Dim objType As System.Type = obj.GetType()
      If _BasicTypeVisualisers.Contains(objType) Then
        Dim basicVis As BasicTypeVisualiser = _BasicTypeVisualisers.Item(objType)
        basicVis.BasicTypeFormatMethod.Invoke(obj, _Str)
      Else
        _Str.AppendFormat("'{0}'", obj.ToString())
      End If
    End If
  End Sub

  ''' <summary>
  ''' Chooses a visualiser from the item's runtime type, so item must not be Nothing. When no
  ''' registered visualiser matches, the item is written as a leaf.
  ''' </summary>
  Public Sub VisualiseComplexObject(ByVal item As Object, ByVal checkRecursion As Boolean)
    Dim vis As IVisualiser = ComplexTypeVisualisers.GetMostSpecificVisualiser(item.GetType())
    VisualiseComplexObject(item, checkRecursion, vis)
  End Sub
  Public Sub VisualiseComplexObject(ByVal item As Object, ByVal checkRecursion As Boolean, ByVal vis As IVisualiser)

    If vis Is Nothing Then
      ' We're just in an object we can't visualise any further.
      ObjectToString(item)
    Else
      ' Depth counts from 0 at the top. With MaxRecursionDepth 3, levels 0 and 1 open nested
      ' visualisers, and at level 2 the check 2 + 1 >= 3 writes "<Max Depth>" instead.
      If checkRecursion AndAlso vis.CountRecursion AndAlso Me._RecursionDepth + 1 >= Me._MaxRecursionDepth Then
        ResultString.Append("<Max Depth>")
      ElseIf HitObjectReferences.Contains(item) Then
        ResultString.Append("<Previously Visualised>")
      Else
        ' Nested output begins on its own line after the parent's descriptor text.
        ResultString.Append(Environment.NewLine)

        ' Copies the parent's collections, buffer, visited list and counters into the child, so
        ' its output and any references it records join the parent's traversal.
        vis.BasicTypeVisualisers = Me.BasicTypeVisualisers
        vis.ComplexTypeVisualisers = Me.ComplexTypeVisualisers
        vis.StringBuilder = Me.ResultString
        vis.ObjToDisplay = item
        ' Each nesting step indents one level further, whether or not it counts toward the depth
        ' limit.
        vis.IndentLevel = Me._IndentDepth + 1
        If vis.CountRecursion Then
          vis.RecursionDepth = Me._RecursionDepth + 1
        Else
          vis.RecursionDepth = Me._RecursionDepth
        End If
        vis.HitObjects = Me.HitObjectReferences

        vis.Visualise()

        ' Removes as many trailing characters as Environment.NewLine holds. The nested output is
        ' expected to end with a newline, so the parent can continue on the same line.
        ResultString.Remove(ResultString.Length - Environment.NewLine.Length, Environment.NewLine.Length)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Placeholder written where an indexed property's value cannot be read without index arguments.
  ''' </summary>
  Public Sub VisualiseIndexedProperty()
    _Str.Append("<Indexed>")
  End Sub
#End Region

  ''' <summary>
  ''' Writes leading spaces for the current depth at the end of the builder, so it must be called
  ''' before the line's content.
  ''' </summary>
  Protected Sub AddIndent()
    _Str.Append(ControlChars.Space, _IndentDepth * VisualiserBase.IndentLevelCharacters)
  End Sub
#End Region

End Class
