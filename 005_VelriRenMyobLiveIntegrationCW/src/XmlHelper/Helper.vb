Imports System.Globalization, System.Text, System.Xml

Namespace XmlHelper
    ''' <summary>
    ''' Shared, stateless helpers for reading GL export XML; every member is Shared, so no instance
    ''' is needed.
    ''' </summary>
    Partial Public Class Helper


#Region " Public Functions "

        ''' <summary>
        ''' Gets the XmlNode from an XmlNodeList using a XMLNode.Name
        ''' property to find a match.  If not found throws an exception.
        ''' </summary>
        ''' <param name="nodeName">The node name to look for.</param>
        ''' <param name="childNodeList">The node list to search.</param>
        ''' <returns>The XmlNode that matches the requested nodeName.</returns>
        ''' <exception cref="ArgumentNullException">Thrown if the nodeName is not populated.</exception>
        ''' <exception cref="ArgumentNullException">Thrown if the childNodeList is not defined (Nothing).</exception>
        ''' <exception cref="InvalidOperationException">Thrown if the XmlNode matching the nodeName is not found.</exception>
        Public Shared Function GetXmlNodeFromList(nodeName As String, childNodeList As XmlNodeList) As XmlNode
            Return GetXmlNodeFromList(nodeName, childNodeList, True)
        End Function

        ''' <summary>
        ''' Gets the XmlNode from an XmlNodeList using a XMLNode.Name
        ''' property to find a match.  If not found and no exception is requested returns null (Vb.Nothing).
        ''' </summary>
        ''' <param name="nodeName">The node name to look for.</param>
        ''' <param name="childNodeList">The node list to search.</param>
        ''' <param name="throwExceptionIfNotFound">Whether to throw an exception if no match is found.</param>
        ''' <returns>The XmlNode that matches the requested nodeName.</returns>
        ''' <exception cref="ArgumentNullException">Thrown if the nodeName is not populated.</exception>
        ''' <exception cref="ArgumentNullException">Thrown if the childNodeList is not defined (Nothing).</exception>
        ''' <exception cref="InvalidOperationException">Thrown if the XmlNode matching the nodeName is not found and throwExceptionIfNotFound is True.</exception>
        Public Shared Function GetXmlNodeFromList(nodeName As String, childNodeList As XmlNodeList,
                                                  throwExceptionIfNotFound As Boolean) As XmlNode

            ' A name made only of whitespace is rejected too, because it is trimmed before the
            ' check.
            If String.IsNullOrEmpty(nodeName.Trim()) Then
                Throw New ArgumentNullException("nodeName")
            End If

            If IsNothing(childNodeList) Then
                Throw New ArgumentNullException("childNodeList")
            End If

            Dim xmlReturnNode As XmlNode = Nothing

            ' Only the first node with a matching Name is returned; later nodes with the same name
            ' are ignored.
            For Each node As XmlNode In childNodeList
                If node.Name = nodeName Then
                    xmlReturnNode = node
                    Exit For
                End If
            Next

            ' When throwExceptionIfNotFound is False, a missing node comes back as Nothing, so
            ' callers must check for it.
            If throwExceptionIfNotFound AndAlso IsNothing(xmlReturnNode) Then
                Throw New InvalidOperationException("Could not find node with name '" & nodeName & "'.")
            End If

            Return xmlReturnNode

        End Function


        ''' <summary>
        ''' Populates an ADO DataRow with column names that match
        ''' Attributes within the passed node.
        ''' </summary>
        ''' <param name="oDataRow">The DataRow to populate.</param>
        ''' <param name="oNode">The XMLNode containing Attributes to populate the DataRow with.</param>
        ''' <exception cref="ArgumentNullException">The oDataRow or oNode is undefined (Nothing).</exception>
        Public Shared Sub FillDataRowFromNode(oDataRow As DataRow, oNode As XmlNode)

            If IsNothing(oDataRow) Then
                Throw New ArgumentNullException("oDataRow")
            End If

            If IsNothing(oNode) Then
                Throw New ArgumentNullException("oNode")
            End If

            Dim Tab As String = vbTab
            Dim invariantCultureInfo As CultureInfo = CultureInfo.InvariantCulture

            ' Tabs are stripped from the attribute itself, so the caller's XML node is changed as
            ' well as the row.
            For Each oAttrib As XmlAttribute In oNode.Attributes
                If oAttrib.Value <> String.Empty Then
                    oAttrib.Value =
                        oAttrib.Value.Replace(Tab, String.Empty)
                End If

                ' Attributes with no column of the same name are skipped, and columns with no
                ' matching attribute keep their current value.
                If Not oDataRow.Table.Columns(oAttrib.Name) Is Nothing Then
                    Dim oValRow As Object = Nothing
                    ' Only String, DateTime, Int32, Decimal and Boolean columns are handled; any
                    ' other column type, such as Int64 or Double, throws.
                    Select Case oDataRow.Table.Columns(oAttrib.Name).DataType.Name
                        Case GetType(String).Name
                            oValRow = oAttrib.Value.ToString
                        Case GetType(DateTime).Name
                            Try
                                ' The yyyy-MM-dd form is tried first, then the month/day/year form
                                ' with a 12-hour time; an empty or unmatched value stores DBNull.
                                oValRow = DateTime.ParseExact(oAttrib.Value, "yyyy-MM-dd", invariantCultureInfo)
                            Catch ex As FormatException
                                Try
                                    oValRow = DateTime.ParseExact(oAttrib.Value, "M/d/yyyy h:mm:ss tt", invariantCultureInfo)
                                Catch exInner As FormatException
                                    oValRow = DBNull.Value
                                End Try
                            End Try
                        Case GetType(Int32).Name
                            ' Any letter turns the whole value into zero, so "12A" is stored as 0.
                            ' The "0" is also written back into the attribute.
                            If (oAttrib.Value <> String.Empty) Then
                                For Each chr As Char In oAttrib.Value
                                    If Char.IsLetter(chr) Then
                                        oAttrib.Value = "0"
                                        Exit For
                                    End If
                                Next
                            Else
                                'assume the column value is zero if the attribute value is empty
                                oAttrib.Value = "0"
                            End If
                            oValRow = Convert.ToInt32(oAttrib.Value)
                        Case GetType(Decimal).Name
                            If (oAttrib.Value = String.Empty) Then
                                oValRow = 0
                            Else
                                ' A percentage is stored as a fraction, so "15%" becomes 0.15.
                                If oAttrib.Value.Contains("%") Then
                                    oValRow = Convert.ToDecimal(oAttrib.Value.Replace("%", String.Empty), invariantCultureInfo) / 100D
                                Else
                                    oValRow = Convert.ToDecimal(oAttrib.Value, invariantCultureInfo)
                                End If
                            End If
                        Case GetType(Boolean).Name
                            ' Only the exact text "True" or a "Y" in either case counts as true;
                            ' "true", "1" and empty all store False.
                            If oAttrib.Value.ToString() = "True" Then
                                oValRow = True
                            ElseIf UCase(oAttrib.Value) = "Y" Then
                                oValRow = True
                            Else
                                oValRow = False
                            End If
                        Case Else
                            Throw New ApplicationException("Type is not expected")
                    End Select

                    oDataRow(oAttrib.Name) = oValRow

                End If
            Next

        End Sub

        ''' <summary>
        ''' Validates an XML Document for its basic GL Export XML format.
        ''' </summary>
        ''' <param name="xmlDoc">The XML Document to check the format of.</param>
        ''' <returns>A result whose IsValid is True if the XML Document has the correct Format, False otherwise with a message.</returns>
        Public Shared Function ValidateXmlFormat(xmlDoc As XmlDocument) As ApiValidationResult

            Dim oRetVal As New ApiValidationResult

            If IsNothing(xmlDoc) Then
                oRetVal.IsValid = False
                oRetVal.Message = "XML Document does not have an instance of an object"
                Return oRetVal
            End If

            ' The document must have exactly two top-level nodes, such as an XML declaration and
            ' the root, and its root element must be GLExport.
            If xmlDoc.ChildNodes.Count <> 2 OrElse xmlDoc.SelectSingleNode("GLExport") Is Nothing Then
                oRetVal.IsValid = False
                oRetVal.Message = GetXMLDocError(xmlDoc)
                Return oRetVal
            End If

            oRetVal.IsValid = True
            Return oRetVal

        End Function
#End Region

#Region " Private Functions "

        ''' <summary>
        ''' Builds an appropriate status message based on the content of the
        ''' xmlDoc.
        ''' </summary>
        ''' <param name="xmlDoc">The XMLDoc to build a message for.</param>
        ''' <returns>A string containing the message to return.</returns>
        Private Shared Function GetXMLDocError(xmlDoc As XmlDocument) As String

            Dim errorMsg As New StringBuilder

            ' A document of Nothing gives an empty message.
            If Not xmlDoc Is Nothing Then
                'grab the inner text of the doc (if any)
                If Not String.IsNullOrEmpty(xmlDoc.InnerText) Then
                    errorMsg.Append("Error message: ")
                    errorMsg.Append(xmlDoc.InnerText)
                    errorMsg.Append(" ")
                    errorMsg.AppendLine()
                    errorMsg.AppendLine()
                End If

                'get the full XML of the doc
                Dim xmlDocContent As String = String.Empty
                ' The XML shown in the message is cut to 4000 characters plus "...", so that part
                ' is at most 4003 characters.
                Const _maxLength As Integer = 4000
                If xmlDoc.InnerXml.Trim().Length > _maxLength Then
                    xmlDocContent = xmlDoc.InnerXml.Trim().Substring(0, _maxLength) & "..."
                Else
                    xmlDocContent = xmlDoc.InnerXml.Trim()
                End If

                'set some message text if no xml was returned and just
                'append the xml contents if it is populated.
                If xmlDocContent = String.Empty Then
                    errorMsg.Append("No XML content returned.")
                Else
                    errorMsg.AppendLine("XML contents: ")
                    errorMsg.Append(xmlDocContent)
                End If
            End If

            Return errorMsg.ToString()

        End Function

        ''' <summary>
        ''' Builds an XPath string literal for the given value.
        ''' </summary>
        ''' <param name="value">The text to express as an XPath literal.</param>
        ''' <returns>An XPath expression that evaluates to the value.</returns>
        Private Shared Function XPathLiteral(value As String) As String
            If Not value.Contains("'") Then Return "'" & value & "'"
            If Not value.Contains("""") Then Return """" & value & """"
            Return "concat('" & value.Replace("'", "',""'"",'") & "')"
        End Function
#End Region

        ''' <summary>
        ''' Validates that the Node contains the required child Nodes to proceed.
        ''' </summary>
        ''' <param name="node">Parent GLExport Node to be validated.</param>
        ''' <param name="requiredNodes">Required child Nodes to validate.</param>
        ''' <param name="filter">Attributes to filter the Node by.</param>
        ''' <returns>Dictionary of child Nodes that contain the required Nodes.</returns>
        ''' <remarks>The child Nodes are trimmed down to filtered Nodes if filter Dictionary is not empty.</remarks>
        Public Shared Function ValidateRequiredNodes(node As XmlNode, requiredNodes As String(),
                                                     Optional filter As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String))) = Nothing) As _
            Dictionary(Of String, XmlNode)

            Dim requiredNodeSet As New Dictionary(Of String, XmlNode)

            ' Each child whose name is in requiredNodes is cloned with its subtree, so the
            ' unfiltered result does not share nodes with the source.
            For Each child As XmlNode In node.ChildNodes

                For Each requiredNode As String In requiredNodes

                    If child.Name = requiredNode Then

                        ' Required names that never appear are left out of the result rather than
                        ' reported.
                        Dim cleanNode As XmlNode = child.Clone

                        If Not filter Is Nothing AndAlso filter.ContainsKey(child.Name) Then

                            ' A filtered section keeps its name but loses all of its attributes
                            ' and children, and is then rebuilt only from the matches.
                            cleanNode.RemoveAll()

                            ' Only the first entry for a section is used; its Key is the child
                            ' element name and its Value holds attribute name/value pairs.
                            Dim attributeFilters As KeyValuePair(Of String, Dictionary(Of String, String)) =
                                    filter(child.Name).First

                            Dim strFilter As String = String.Empty

                            'Match given value against element defined in filter XML
                            strFilter =
                                String.Join("and", attributeFilters.Value.Select(Function(x) $"@{x.Key}={XPathLiteral(x.Value)}"))

                            ' The leading "//" searches the whole document, so same-named sections
                            ' anywhere in it also supply matches.
                            Dim nodes As XmlNodeList =
                                    child.SelectNodes(
                                        $"//{child.Name}/{attributeFilters.Key}[{strFilter}]")

                            ' A copy of each match is appended to the clone, leaving the source
                            ' document as it is.
                            For Each element As XmlNode In nodes

                                'Add all matches to new collection of nodes
                                cleanNode.AppendChild(element.Clone())

                            Next

                        End If

                        ' A second child with the same required name makes Add throw, so each
                        ' required section must appear only once.
                        requiredNodeSet.Add(requiredNode, cleanNode)

                    End If

                Next

            Next

            Return requiredNodeSet

        End Function

        ''' <summary>
        ''' The server returns invalid XML if the textual content contains new lines. This function disinfects the
        ''' content. Find and replace new lines and carriage returns in description.
        ''' </summary>
        ''' <param name="value">Invalid XML content.</param>
        ''' <returns>Valid XML cleaned of new lines and carriage returns.</returns>
        Public Shared Function RemoveNewLines(value As String) As String

            Dim buffer As New StringBuilder(value)

            ' The encoded line feed text is replaced as well as real line breaks.
            buffer.Replace("&#10;", " ")
            ' CRLF is replaced before CR and LF on their own, so "a" CRLF "b" becomes "a b" with
            ' one space, not two.
            buffer.Replace(vbCrLf, " ")
            buffer.Replace(vbCr, " ")
            buffer.Replace(vbLf, " ")

            Return buffer.ToString

        End Function

    End Class
End Namespace
