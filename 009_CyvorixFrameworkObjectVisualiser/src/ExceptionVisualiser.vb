' Formats an exception as a numbered block: a header with its number and type name, one indented
' line per public property, and optionally a stack trace with each frame's signature and source
' location. VisualiseDetail holds back InnerException instead of printing it. Visualise then hands
' it to a new ExceptionVisualiser numbered one higher with its stack trace switched on, so a chain
' of inner exceptions comes out as consecutive blocks #1, #2, #3. StackFrameToString and
' GetRootAssembly build the trace text.
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Diagnostics
Imports System.Collections

Public Class ExceptionVisualiser : Inherits VisualiserBase

  ''' <summary>
  ''' Number shown in the header and the trace banner; it starts at 1 and an inner-exception
  ''' visualiser gets the outer value plus one.
  ''' </summary>
  Public Property ExceptionCount() As Integer
  Public Property IncludeStackTrace() As Boolean

#Region " Constructors "
  Public Sub New()
    MyBase.New(Nothing, DefaultMaxDepth, Nothing, Nothing)
    _ExceptionCount = 1
    _IncludeStackTrace = False

    ' Each constructor that takes no complex-type collection starts from the defaults and adds
    ' ExceptionVisualiser, so exceptions found as property values are formatted by this class. The
    ' two constructors that take a collection use it exactly as given.
    Dim ComplexTypeVisualisers As VisualiserCollection = GetDefaultComplexTypeVisualisers()
    ComplexTypeVisualisers.Add(GetType(ExceptionVisualiser))
    Me.ComplexTypeVisualisers = ComplexTypeVisualisers
  End Sub

  Public Sub New(ByVal obj As Object)
    MyBase.New(obj, DefaultMaxDepth, Nothing, Nothing)
    _ExceptionCount = 1
    _IncludeStackTrace = False

    Dim ComplexTypeVisualisers As VisualiserCollection = GetDefaultComplexTypeVisualisers()
    ComplexTypeVisualisers.Add(GetType(ExceptionVisualiser))
    Me.ComplexTypeVisualisers = ComplexTypeVisualisers
  End Sub
  Public Sub New(ByVal maxDepth As Integer)
    MyBase.New(Nothing, maxDepth, Nothing, Nothing)
    _ExceptionCount = 1
    _IncludeStackTrace = False

    Dim ComplexTypeVisualisers As VisualiserCollection = GetDefaultComplexTypeVisualisers()
    ComplexTypeVisualisers.Add(GetType(ExceptionVisualiser))
    Me.ComplexTypeVisualisers = ComplexTypeVisualisers
  End Sub
  Public Sub New(ByVal obj As Object, ByVal maxDepth As Integer)
    MyBase.New(obj, maxDepth, Nothing, Nothing)
    _ExceptionCount = 1
    _IncludeStackTrace = False

    Dim ComplexTypeVisualisers As VisualiserCollection = GetDefaultComplexTypeVisualisers()
    ComplexTypeVisualisers.Add(GetType(ExceptionVisualiser))
    Me.ComplexTypeVisualisers = ComplexTypeVisualisers
  End Sub
  Public Sub New(ByVal obj As Object, _
       ByVal maxDepth As Integer, _
       ByVal complexTypeFormatters As VisualiserCollection)
    MyBase.New(obj, maxDepth, complexTypeFormatters, Nothing)
    _ExceptionCount = 1
    _IncludeStackTrace = False

  End Sub
  Public Sub New(ByVal obj As Object, _
       ByVal maxDepth As Integer, _
       ByVal complexTypeFormatters As VisualiserCollection, _
       ByVal basicTypeFormatters As BasicTypeVisualiserCollection)
    MyBase.New(obj, maxDepth, complexTypeFormatters, basicTypeFormatters)
    _ExceptionCount = 1
    _IncludeStackTrace = False

  End Sub
#End Region

  ''' <summary>
  ''' Assigned by VisualiseDetail from the InnerException property and read afterwards in Visualise,
  ''' so it holds a value only once the detail pass has run.
  ''' </summary>
  Private _InnerException As Exception
  Public Const DefaultMaxDepth As Integer = 3

  Public Overrides ReadOnly Property Type() As System.Type
    Get
      Return GetType(Exception)
    End Get
  End Property

  Public Overrides ReadOnly Property CountRecursion() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides Sub Visualise()
    If Not _AssignedNull AndAlso _ObjToDisplay Is Nothing Then
      Throw New InvalidOperationException("Unable to Visualise() an " & _
          "object when no object has been assigned.")
    End If

    ' From #2 onwards the indent inherited from nesting is cleared, so each chained exception's
    ' header starts at the left margin like #1.
    If _ExceptionCount > 1 AndAlso IndentDepth > 0 Then
      IndentDepth = 0
    End If

    If _AssignedNull Then
      ObjectToString(_ObjToDisplay)
      ResultString.Append(Environment.NewLine)
    Else
      VisualiseHeader()
      VisualiseDetail()
      ResetDepth()

      If _IncludeStackTrace Then
        ResultString.Append(Environment.NewLine)
        ResultString.Append(EnhancedStackTrace(CType(_ObjToDisplay, Exception)))
      End If

      ' This must come after VisualiseDetail, which is where _InnerException is set. The inner
      ' exception always gets its stack trace, whatever this instance's IncludeStackTrace says.
      If _InnerException IsNot Nothing Then
        Dim objInnerVisualiser As New ExceptionVisualiser
        objInnerVisualiser.ExceptionCount = _ExceptionCount + 1
        objInnerVisualiser.IncludeStackTrace = True
        VisualiseComplexObject(_InnerException, False, objInnerVisualiser)
        ResultString.Append(Environment.NewLine)
      End If
    End If
  End Sub

#Region " VisualiseHeader "
  Protected Overrides Sub VisualiseHeader()
    AddIndent()
    ' With _ExceptionCount 2 this writes '----- Exception #2 -----' and puts the full type name on
    ' the next line; raising IndentDepth afterwards nests every property line under it.
    ResultString.AppendFormat("----- Exception #{0} -----", _ExceptionCount)
    ResultString.Append(Environment.NewLine)

    AddIndent()
    ResultString.Append(_ObjType.FullName)
    ResultString.Append(Environment.NewLine)

    IndentDepth = IndentDepth + 1
  End Sub

#End Region

  Protected Overrides Sub VisualiseDetail()
    ' Note that an object property can now be referred to be two different
    ' references even across different objects.  So there needs to be some
    ' functionality added here to allow for multiple references.

    HitObjectReferences.Add(_ObjToDisplay)

    Dim tmp As Integer = ResultString.Length
    ' Public instance and static properties are read by reflection. InnerException is only
    ' captured for Visualise, and every other readable property except StackTrace and TargetSite
    ' gives one '- name: value' line.
    For Each objProp As PropertyInfo In _ObjType.GetProperties(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
      If objProp.Name = "InnerException" Then
        _InnerException = CType(objProp.GetValue(_ObjToDisplay, Nothing), Exception)
      ElseIf objProp.Name = "StackTrace" Then
        ' It is the programmers prerogative to visualise the stack trace if
        ' and how they want to.

      ElseIf objProp.Name = "TargetSite" Then
        ' Do not visualise (not interested)!

      Else

        If objProp.CanRead Then
          Dim objValue As Object

          AddIndent()
          ResultString.Append("- ")
          PropertyDescriptor(objProp)
          ResultString.Append(": ")

          ' Indexed properties go to VisualiseIndexedProperty because GetValue with no index
          ' arguments cannot read them. The basic test uses the declared PropertyType, so a
          ' property declared as Object takes the complex branch, where a null value still prints
          ' through ObjectToString.
          If IsIndexedProperty(objProp) Then
            VisualiseIndexedProperty()

          ElseIf BasicTypeVisualisers.Contains(objProp.PropertyType) Then
            ObjectToString(objProp.GetValue(_ObjToDisplay, Nothing))

          Else
            objValue = objProp.GetValue(_ObjToDisplay, Nothing)

            If objValue Is Nothing Then
              ObjectToString(objValue)
            Else
              VisualiseComplexObject(objValue, True)
            End If
          End If

          ResultString.Append(Environment.NewLine)
        End If
      End If
    Next

  End Sub

#Region " EnhancedStackTrace "
  Protected Function EnhancedStackTrace( _
   ByVal ex As Exception) As String

    ' Passing True asks for file, line and column data, which appear only when debugging symbols
    ' are available; an empty skip name keeps every frame.
    Return EnhancedStackTraceInternal(New System.Diagnostics.StackTrace(ex, True), String.Empty)
  End Function

  Protected Function EnhancedStackTrace( _
   ByVal objStackTrace As StackTrace) As String

    Return EnhancedStackTraceInternal(objStackTrace, String.Empty)
  End Function

  ''' <summary>
  ''' Writes the banner '--- Stack Trace for Exception #n ---', then two lines for each kept frame
  ''' from StackFrameToString, in frame order starting at frame 0.
  ''' </summary>
  Protected Function EnhancedStackTraceInternal( _
      ByVal objStackTrace As StackTrace, _
      ByVal strSkipClassName As String) As String

    Dim intLoop As Integer
    Dim objStackFrame As StackFrame
    Dim objMethodBase As MethodBase
    Dim objStringBuilder As New StringBuilder

    objStringBuilder.AppendFormat("--- Stack Trace for Exception " & _
        "#{0} ---", _ExceptionCount)
    objStringBuilder.Append(Environment.NewLine)

    For intLoop = 0 To objStackTrace.FrameCount - 1
      objStackFrame = objStackTrace.GetFrame(intLoop)
      objMethodBase = objStackFrame.GetMethod()

      ' An empty strSkipClassName keeps every frame. Otherwise any frame whose declaring type
      ' name contains the text, case-sensitively, is dropped. A frame with no method (Mono's
      ' wrapper frames, which .NET's own trace never lists) is left out.
      If objMethodBase IsNot Nothing AndAlso (strSkipClassName = "" OrElse _
          objMethodBase.DeclaringType.Name.IndexOf(strSkipClassName) _
          <= -1) Then

        objStringBuilder.Append(StackFrameToString(objStackFrame))
      End If
    Next

    Return objStringBuilder.ToString()
  End Function

  ''' <summary>
  ''' The first line is the signature, such as '   MyNs.Worker.Run(count As Int32, name As String)';
  ''' the second, indented further, gives the location and any known offsets.
  ''' </summary>
  Private Function StackFrameToString(ByVal sf As StackFrame) As String
    Dim sb As New StringBuilder()

    With sb
      Dim intParam As Integer
      Dim objMInfo As MemberInfo = sf.GetMethod()

      .Append("   ")
      .Append(objMInfo.DeclaringType.Namespace)
      .Append(".")
      .Append(objMInfo.DeclaringType.Name)
      .Append(".")
      .Append(objMInfo.Name)

      ' Adding parameter info.
      Dim objPInfo() As ParameterInfo = sf.GetMethod().GetParameters()

      Dim objparam As ParameterInfo
      .Append("(")
      intParam = 0

      ' intParam puts the ', ' separator only between parameters, and a method without parameters
      ' gives '()'.
      For Each objparam In objPInfo
        intParam += 1

        If intParam > 1 Then
          .Append(", ")
        End If

        .Append(objparam.Name)
        .Append(" As ")
        .Append(objparam.ParameterType.Name)
      Next
      .Append(")")

      .Append(Environment.NewLine)

      ' Path/File/Line No. info

      .Append("       ")

      If sf.GetFileName() Is Nothing OrElse _
              sf.GetFileName().Length = 0 Then
        .Append(Path.GetFileName(GetRootAssembly.CodeBase))
        .Append(": ")
      Else
        .Append(Path.GetFileName(sf.GetFileName()))
        .Append(": ")
        .Append("line ")
        .Append(String.Format("{0:#0000}", sf.GetFileLineNumber()))
        .Append(", ")

        .Append("col ")
        .Append(String.Format("{0:#00}", sf.GetFileColumnNumber()))
        .Append(", ")
      End If

      ' Known offsets are written as eight hex digits, so a native offset of 26 becomes 'N
      ' 0x0000001a'.
      If sf.GetNativeOffset() <> StackFrame.OFFSET_UNKNOWN Then
        .Append("N 0x")
        .Append(String.Format("{0:x8}", sf.GetNativeOffset()))
        .Append(", ")
      End If

      If sf.GetILOffset() <> StackFrame.OFFSET_UNKNOWN Then
        .Append("IL 0x")
        .Append(String.Format("{0:x8}", sf.GetILOffset()))
        .Append(", ")
      End If

      ' Each branch above ends the line with a two-character separator, either ': ' after the file
      ' name or ', ' after a field, so removing two characters always drops the last one.
      .Remove(.Length - 2, 2) ' Remove trailing comma/space.

      .Append(Environment.NewLine)

    End With

    Return sb.ToString()

  End Function

  ''' <summary>
  ''' StackFrameToString uses this to name a file when a frame carries no source file name.
  ''' </summary>
  Protected Function GetRootAssembly() As Reflection.Assembly
    Dim asmRoot As System.Reflection.Assembly

    asmRoot = Assembly.GetEntryAssembly()

    If asmRoot Is Nothing Then
      ' GetEntryAssembly returns Nothing when the process has no managed entry point, such as
      ' under an unmanaged host. The nearest frame outside this library stands in for it.
      Dim asmSelf As Assembly = GetType(ExceptionVisualiser).Assembly
      Dim objTrace As New StackTrace()
      ' asmSelf remains the result when every frame on the current stack belongs to this library.
      asmRoot = asmSelf
      For intFrame As Integer = 0 To objTrace.FrameCount - 1
        Dim objMethod As MethodBase = objTrace.GetFrame(intFrame).GetMethod()
        If objMethod IsNot Nothing AndAlso objMethod.Module.Assembly IsNot asmSelf Then
          asmRoot = objMethod.Module.Assembly
          Exit For
        End If
      Next
    End If

    Return asmRoot
  End Function
#End Region

End Class
