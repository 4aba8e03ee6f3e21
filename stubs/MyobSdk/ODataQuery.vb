' Stand-in for the MYOB AccountRight API server: the part of the OData query language its callers send ($filter, $top, $skip).
Imports System.Globalization
Imports System.Net
Imports System.Text.RegularExpressions
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports Newtonsoft.Json.Linq

Namespace MYOB.AccountRight.SDK

    ''' <summary>
    ''' Filters support eq, ne, gt, ge, lt, le, and, or, not, parentheses, startswith/endswith/substringof,
    ''' field paths such as Customer/UID, and the literals 'text', guid'...', DateTime'...', numbers, true,
    ''' false and null. A page holds $top records (400 when not given) after $skip.
    ''' </summary>
    Friend Class ODataQuery
        Private Const DefaultPageSize As Integer = 400

        Public Shared Function Apply(records As IEnumerable(Of JObject), query As String, ByRef hasMore As Boolean, ByRef total As Integer) As List(Of JObject)
            Dim filter As String = Nothing
            Dim top As Integer = DefaultPageSize
            Dim skip As Integer = 0
            If Not String.IsNullOrEmpty(query) Then
                For Each part As String In Regex.Split(query.TrimStart("?"c), "&(?=\$)")
                    Dim equals As Integer = part.IndexOf("="c)
                    If equals < 0 Then Continue For
                    Dim value As String = part.Substring(equals + 1)
                    ' Only $filter, $top and $skip are read here, so $orderby and any other option
                    ' is silently ignored and records keep their stored order, while the
                    ' AccountRight API sorts by $orderby.
                    Select Case part.Substring(0, equals).Trim().ToLowerInvariant()
                        Case "$filter" : filter = Uri.UnescapeDataString(value)
                        Case "$top" : top = ParseCount(value)
                        Case "$skip" : skip = ParseCount(value)
                    End Select
                Next
            End If
            Dim matched As List(Of JObject) = records.ToList()
            If Not String.IsNullOrWhiteSpace(filter) Then
                Dim predicate As Func(Of JObject, Object) = New FilterParser(filter).Parse()
                matched = matched.Where(Function(r) IsTrue(predicate(r))).ToList()
            End If
            total = matched.Count
            hasMore = skip + top < matched.Count
            Return matched.Skip(skip).Take(top).ToList()
        End Function

        Public Shared Function Page(Of T)(records As IEnumerable(Of JObject), query As String, address As String) As PagedCollection(Of T)
            Dim hasMore As Boolean
            Dim total As Integer
            Dim items As List(Of JObject) = Apply(records, query, hasMore, total)
            Dim skip As Integer = 0
            Dim skipMatch As Match = Regex.Match(If(query, ""), "\$skip=(\d+)")
            If skipMatch.Success Then skip = Integer.Parse(skipMatch.Groups(1).Value)
            Return New PagedCollection(Of T) With {
                .Items = items.Select(Function(r) r.ToObject(Of T)()).ToArray(),
                .Count = total,
                .NextPageLink = If(hasMore, New Uri(String.Format("{0}?$top={1}&$skip={2}", address, items.Count, skip + items.Count)), Nothing)}
        End Function

        Private Shared Function ParseCount(value As String) As Integer
            Dim count As Integer
            If Not Integer.TryParse(value.Trim(), count) OrElse count < 0 Then
                Throw New ApiCommunicationException(String.Format("The query value '{0}' is not a count.", value), HttpStatusCode.BadRequest)
            End If
            Return count
        End Function

        Private Shared Function IsTrue(value As Object) As Boolean
            Return TypeOf value Is Boolean AndAlso CBool(value)
        End Function

        Private Enum TokenKind
            Name
            Text
            GuidValue
            DateValue
            Number
            Open
            Close
            Comma
        End Enum

        Private Structure Token
            Public Kind As TokenKind
            Public Text As String
        End Structure

        ''' <summary>
        ''' Recursive descent over the filter text, building one function that evaluates a record.
        ''' </summary>
        Private Class FilterParser
            Private ReadOnly _tokens As New List(Of Token)
            Private _position As Integer

            Public Sub New(text As String)
                Dim i As Integer = 0
                While i < text.Length
                    Dim c As Char = text(i)
                    If Char.IsWhiteSpace(c) Then
                        i += 1
                    ElseIf c = "("c OrElse c = ")"c OrElse c = ","c Then
                        _tokens.Add(New Token With {.Kind = If(c = "("c, TokenKind.Open, If(c = ")"c, TokenKind.Close, TokenKind.Comma)), .Text = c})
                        i += 1
                    ElseIf c = "'"c Then
                        _tokens.Add(New Token With {.Kind = TokenKind.Text, .Text = ReadQuoted(text, i)})
                    ElseIf Char.IsDigit(c) OrElse (c = "-"c AndAlso i + 1 < text.Length AndAlso Char.IsDigit(text(i + 1))) Then
                        Dim start As Integer = i
                        i += 1
                        While i < text.Length AndAlso (Char.IsDigit(text(i)) OrElse text(i) = "."c)
                            i += 1
                        End While
                        _tokens.Add(New Token With {.Kind = TokenKind.Number, .Text = text.Substring(start, i - start)})
                    ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "$"c Then
                        Dim start As Integer = i
                        While i < text.Length AndAlso (Char.IsLetterOrDigit(text(i)) OrElse text(i) = "_"c OrElse text(i) = "/"c OrElse text(i) = "."c)
                            i += 1
                        End While
                        Dim name As String = text.Substring(start, i - start)
                        If i < text.Length AndAlso text(i) = "'"c AndAlso name.Equals("guid", StringComparison.OrdinalIgnoreCase) Then
                            _tokens.Add(New Token With {.Kind = TokenKind.GuidValue, .Text = ReadQuoted(text, i)})
                        ElseIf i < text.Length AndAlso text(i) = "'"c AndAlso name.StartsWith("datetime", StringComparison.OrdinalIgnoreCase) Then
                            _tokens.Add(New Token With {.Kind = TokenKind.DateValue, .Text = ReadQuoted(text, i)})
                        Else
                            _tokens.Add(New Token With {.Kind = TokenKind.Name, .Text = name})
                        End If
                    Else
                        Throw New ApiCommunicationException(String.Format("The filter '{0}' could not be read at '{1}'.", text, c), HttpStatusCode.BadRequest)
                    End If
                End While
            End Sub

            Private Shared Function ReadQuoted(text As String, ByRef i As Integer) As String
                Dim value As New System.Text.StringBuilder
                i += 1
                While i < text.Length
                    If text(i) = "'"c Then
                        If i + 1 < text.Length AndAlso text(i + 1) = "'"c Then
                            value.Append("'"c)
                            i += 2
                            Continue While
                        End If
                        i += 1
                        Return value.ToString()
                    End If
                    value.Append(text(i))
                    i += 1
                End While
                Throw New ApiCommunicationException("A quoted value in the filter is not closed.", HttpStatusCode.BadRequest)
            End Function

            Public Function Parse() As Func(Of JObject, Object)
                Dim result As Func(Of JObject, Object) = ParseOr()
                If _position < _tokens.Count Then Throw Unexpected()
                Return result
            End Function

            Private Function Unexpected() As Exception
                Dim near As String = If(_position < _tokens.Count, _tokens(_position).Text, "the end")
                Return New ApiCommunicationException(String.Format("The filter could not be read near '{0}'.", near), HttpStatusCode.BadRequest)
            End Function

            Private Function PeekWord(word As String) As Boolean
                Return _position < _tokens.Count AndAlso _tokens(_position).Kind = TokenKind.Name AndAlso _tokens(_position).Text.Equals(word, StringComparison.OrdinalIgnoreCase)
            End Function

            Private Function Expect(kind As TokenKind) As Token
                If _position >= _tokens.Count OrElse _tokens(_position).Kind <> kind Then Throw Unexpected()
                _position += 1
                Return _tokens(_position - 1)
            End Function

            Private Function ParseOr() As Func(Of JObject, Object)
                Dim left As Func(Of JObject, Object) = ParseAnd()
                While PeekWord("or")
                    _position += 1
                    Dim first As Func(Of JObject, Object) = left
                    Dim second As Func(Of JObject, Object) = ParseAnd()
                    left = Function(r) IsTrue(first(r)) OrElse IsTrue(second(r))
                End While
                Return left
            End Function

            Private Function ParseAnd() As Func(Of JObject, Object)
                Dim left As Func(Of JObject, Object) = ParseComparison()
                While PeekWord("and")
                    _position += 1
                    Dim first As Func(Of JObject, Object) = left
                    Dim second As Func(Of JObject, Object) = ParseComparison()
                    left = Function(r) IsTrue(first(r)) AndAlso IsTrue(second(r))
                End While
                Return left
            End Function

            Private Function ParseComparison() As Func(Of JObject, Object)
                If PeekWord("not") Then
                    _position += 1
                    Dim inner As Func(Of JObject, Object) = ParseComparison()
                    Return Function(r) Not IsTrue(inner(r))
                End If
                Dim left As Func(Of JObject, Object) = ParseValue()
                For Each op As String In {"eq", "ne", "gt", "ge", "lt", "le"}
                    If PeekWord(op) Then
                        _position += 1
                        Dim right As Func(Of JObject, Object) = ParseValue()
                        Dim comparison As String = op
                        Return Function(r) Compare(left(r), right(r), comparison)
                    End If
                Next
                Return left
            End Function

            Private Function ParseValue() As Func(Of JObject, Object)
                If _position >= _tokens.Count Then Throw Unexpected()
                Dim token As Token = _tokens(_position)
                _position += 1
                Select Case token.Kind
                    Case TokenKind.Open
                        Dim inner As Func(Of JObject, Object) = ParseOr()
                        Expect(TokenKind.Close)
                        Return inner
                    Case TokenKind.Text
                        Return Function(r) token.Text
                    Case TokenKind.GuidValue
                        Dim value As Guid = Guid.Parse(token.Text)
                        Return Function(r) value
                    Case TokenKind.DateValue
                        Dim value As DateTime = DateTime.Parse(token.Text, CultureInfo.InvariantCulture)
                        Return Function(r) value
                    Case TokenKind.Number
                        Dim value As Decimal = Decimal.Parse(token.Text, CultureInfo.InvariantCulture)
                        Return Function(r) value
                    Case TokenKind.Name
                        Select Case token.Text.ToLowerInvariant()
                            Case "true" : Return Function(r) True
                            Case "false" : Return Function(r) False
                            Case "null" : Return Function(r) Nothing
                        End Select
                        If _position < _tokens.Count AndAlso _tokens(_position).Kind = TokenKind.Open Then
                            Return ParseCall(token.Text.ToLowerInvariant())
                        End If
                        Dim path As String() = token.Text.Split("/"c)
                        Return Function(r) FieldValue(r, path)
                End Select
                Throw Unexpected()
            End Function

            Private Function ParseCall(name As String) As Func(Of JObject, Object)
                Expect(TokenKind.Open)
                Dim first As Func(Of JObject, Object) = ParseOr()
                Expect(TokenKind.Comma)
                Dim second As Func(Of JObject, Object) = ParseOr()
                Expect(TokenKind.Close)
                Select Case name
                    Case "startswith"
                        Return Function(r) If(CStr(first(r)), "").StartsWith(If(CStr(second(r)), ""), StringComparison.OrdinalIgnoreCase)
                    Case "endswith"
                        Return Function(r) If(CStr(first(r)), "").EndsWith(If(CStr(second(r)), ""), StringComparison.OrdinalIgnoreCase)
                    Case "substringof"
                        Return Function(r) If(CStr(second(r)), "").IndexOf(If(CStr(first(r)), ""), StringComparison.OrdinalIgnoreCase) >= 0
                End Select
                _position -= 1
                Throw Unexpected()
            End Function
        End Class

        Private Shared Function FieldValue(record As JObject, path As String()) As Object
            Dim current As JToken = record
            For Each name As String In path
                Dim container As JObject = TryCast(current, JObject)
                If container Is Nothing Then Return Nothing
                current = container.GetValue(name, StringComparison.OrdinalIgnoreCase)
            Next
            Dim value As JValue = TryCast(current, JValue)
            Return If(value Is Nothing, Nothing, value.Value)
        End Function

        Private Shared Function Compare(left As Object, right As Object, op As String) As Boolean
            Dim order As Integer
            If left Is Nothing OrElse right Is Nothing Then
                order = If(left Is Nothing AndAlso right Is Nothing, 0, 1)
                If op = "eq" Then Return order = 0
                If op = "ne" Then Return order <> 0
                Return False
            ElseIf TypeOf left Is Guid OrElse TypeOf right Is Guid Then
                order = String.Compare(left.ToString(), right.ToString(), StringComparison.OrdinalIgnoreCase)
            ElseIf TypeOf left Is DateTime OrElse TypeOf right Is DateTime Then
                order = ToDate(left).CompareTo(ToDate(right))
            ElseIf TypeOf left Is Boolean OrElse TypeOf right Is Boolean Then
                order = CBool(left).CompareTo(CBool(right))
            ElseIf IsNumber(left) OrElse IsNumber(right) Then
                order = Convert.ToDecimal(left, CultureInfo.InvariantCulture).CompareTo(Convert.ToDecimal(right, CultureInfo.InvariantCulture))
            Else
                order = String.Compare(left.ToString(), right.ToString(), StringComparison.OrdinalIgnoreCase)
            End If
            Select Case op
                Case "eq" : Return order = 0
                Case "ne" : Return order <> 0
                Case "gt" : Return order > 0
                Case "ge" : Return order >= 0
                Case "lt" : Return order < 0
                Case Else : Return order <= 0
            End Select
        End Function

        Private Shared Function ToDate(value As Object) As DateTime
            If TypeOf value Is DateTime Then Return CDate(value)
            Return DateTime.Parse(value.ToString(), CultureInfo.InvariantCulture)
        End Function

        Private Shared Function IsNumber(value As Object) As Boolean
            Return TypeOf value Is Decimal OrElse TypeOf value Is Long OrElse TypeOf value Is Integer OrElse TypeOf value Is Double
        End Function

    End Class

End Namespace
