Namespace Connection
''' <summary>
''' Parses the write log for one table into counts, errors and warnings. Each failed record is
''' rebuilt from its logged line as a typed record of that table.
''' </summary>
Public Class MyobWriteLogFileReader
#Region " Private Classes "
  ''' <summary>
  ''' EndIndex is the absolute index in the line of the first character after the number.
  ''' </summary>
  Private Class GetNumberResult
    Public Result As Integer
    Public EndIndex As Integer
  End Class
#End Region

#Region " Public Classes and Enums "
  ''' <summary>
  ''' Header is the first record line of a group and carries the error number. Line is a
  ''' continuation record under that header.
  ''' </summary>
  Public Enum RecordLineTypeEnum
    Header
    Line
  End Enum
  Public Class RecordLine
    Private _FullLine As String = String.Empty
    Private _RecordLineType As MyobWriteLogFileReader.RecordLineTypeEnum

    Private Sub New()
    End Sub
    Public Sub New(ByVal oFullLine As String, ByVal oRecordLineType As MyobWriteLogFileReader.RecordLineTypeEnum)
      _FullLine = oFullLine
      _RecordLineType = oRecordLineType
    End Sub

    Public ReadOnly Property FullLine() As String
      Get
        Return _FullLine
      End Get
    End Property
    Public ReadOnly Property RecordLineType() As MyobWriteLogFileReader.RecordLineTypeEnum
      Get
        Return _RecordLineType
      End Get
    End Property
  End Class
#End Region

#Region " Class Members "
  ''' <summary>
  ''' Text fragments that classify log lines. Counts are matched by their ending, and descriptions
  ''' by their start.
  ''' </summary>
  Public Class LineIdentifiers
    Public Const SuccessfulRecordsEndsWithString As String = "records imported without errors."
    Public Const SkippedRecordsEndsWithString As String = " records skipped."
    Public Const WarningsCountEndsWithString As String = " records imported with warnings."
    Public Const ErrorDescriptionStartingString As String = "Error "
    Public Const WarningDescriptionStartingString As String = "Warning "
  End Class
#End Region

#Region " Members "
  Private _loggerVerbose As log4net.ILog = Nothing
  Private _loggerDebug As log4net.ILog = Nothing
  Private _loggerNormal As log4net.ILog = Nothing

  Private _FilePathAndName As String = String.Empty
  Private _MyobTable As WriteModel.MyobTable = Nothing

#End Region

#Region " Constructors "
  Private Sub New()
  End Sub
  Public Sub New(ByVal oFilePathAndName As String, _
                 ByVal oMyobTable As WriteModel.MyobTable, _
                 ByVal oLoggerVerbose As log4net.ILog, _
                 ByVal oLoggerDebug As log4net.ILog, _
                 ByVal oLoggerNormal As log4net.ILog)

    ' The constructor rejects a missing file and null arguments, so Read can use every member
    ' without null checks.
    If Not IO.File.Exists(oFilePathAndName) Then
      Throw New ArgumentException(String.Format("Cannot read MYOB Log File as file does not exist at '{0}'.", oFilePathAndName))
    End If

    If IsNothing(oMyobTable) Then Throw New ArgumentNullException("oMyobTable")
    If IsNothing(oLoggerVerbose) Then Throw New ArgumentNullException("oLoggerVerbose")
    If IsNothing(oLoggerDebug) Then Throw New ArgumentNullException("oLoggerDebug")
    If IsNothing(oLoggerNormal) Then Throw New ArgumentNullException("oLoggerNormal")
    '-----

    _FilePathAndName = oFilePathAndName
    _MyobTable = oMyobTable

    _loggerVerbose = oLoggerVerbose
    _loggerDebug = oLoggerDebug
    _loggerNormal = oLoggerNormal
  End Sub
#End Region

#Region " Public Properties "
  Public ReadOnly Property FilePathAndName() As String
    Get
      Return _FilePathAndName
    End Get
  End Property
  Public ReadOnly Property MyobTable() As WriteModel.MyobTable
    Get
      Return _MyobTable
    End Get
  End Property
#End Region

#Region " Methods "


  ''' <summary>
  ''' Counts missing from the log stay 0. Any line that cannot be classified, or any record that
  ''' does not fit the table, throws instead of returning a partial result.
  ''' </summary>
  Public Function Read() As MyobWriteLogFileInfo

    ' The constructor's check does not cover the file being removed later, so the check is
    ' repeated when reading.
    If Not IO.File.Exists(_FilePathAndName) Then
      Throw New InvalidOperationException( _
        String.Format("Cannot get Myob Write Log File Info as the expected log file does not exist at: '{0}'", _FilePathAndName))
    End If
    '----

    Dim oMyobWriteLogFileInfo As MyobWriteLogFileInfo = Nothing

    '------------------------------------------------------
    'Initialize variables to gather log file information.
    '------------------------------------------------------
    Dim intSuccessfulRecordsCount As Integer = 0
    Dim intSkippedRecordsCount As Integer = 0
    Dim intWarningsCount As Integer = 0
    Dim oBatchCommitErrorCollection As New WriteModel.MyobErrorCollection
    Dim oBatchCommitWarningCollection As New WriteModel.MyobErrorCollection

    Dim strTextFileLines As New List(Of String)

    '--------------------------------------------------
    'Used for determining Error or Warning Popups.
    'The key is the line number in the file
    'The value is a KeyValuePair where:
    'Key=    Popup Message.
    'Value=  Popup Message Type (Error or Warning)
    '--------------------------------------------------
    Dim oErrorDic As New Generic.Dictionary(Of Integer, Generic.KeyValuePair(Of String, Common.MyobWriteLogFileErrorType))


    '------------------------------------------------
    'Read the entire file and write contents to log
    'for information/debugging purposes.
    '------------------------------------------------
    Using oStreamReader As New IO.StreamReader(_FilePathAndName)

      ' The whole file is read once only to write it to the verbose log. Parsing reopens the file
      ' and reads it line by line.
      Dim strTextFileLines2 As String = oStreamReader.ReadToEnd
      _loggerVerbose.DebugFormat("Whole write log text file contents at {0}:", _FilePathAndName)
      _loggerVerbose.Debug(strTextFileLines2)

      strTextFileLines.Add(strTextFileLines2)
    End Using


    '----------------------------------------------------------------------------
    'Load a list of Myob Write Log File Line headers and records. This will 
    'be used to accurately process the batch errors from the log file which
    'needs to be read in a different order and cannot be read line by line 
    'Tab Delimited written headers and records are assumed to start at
    'the begining of the line.
    'Any error/warning description lines have no tabs and the Error/
    'Warning number appears at the start of the line.
    '----------------------------------------------------------------------------
    Using oStreamReader As New IO.StreamReader(_FilePathAndName)

      Dim oRecordLines As New List(Of RecordLine)
      Dim oPreviousMyobWriteLogFileLineType As Common.MyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.NotSet

      ' ReadLine drops the line ending, so a line holding only CR/LF arrives as an empty string
      ' and is treated as blank.
      While oStreamReader.Peek <> -1
        Dim strLine As String = oStreamReader.ReadLine
        Dim enuMyobWriteLogFileLineType As Common.MyobWriteLogFileLineType = DetermineMyobWriteLogFileLineType(strLine)

        Select Case enuMyobWriteLogFileLineType
          Case Common.MyobWriteLogFileLineType.Record
            '-----------------------------------------------------------------
            'Evaluates whether it is a record line or a header line by 
            'what the previous line type was (if blank line or blank 
            'file then it is header.....)
            'NOTES:
            '  MULTILINE TABLES:         means the FIRST RECORD line is 
            '                            considered the header.
            '  SINGLE LINE TABLES:       means the first record is treated
            '                            the SAME as every other record.
            '                            This is because we don't need a
            '                            header line to determine what fields
            '                            are coming through on the record
            '                            lines in the write log as the 
            '                            definition doesn't change.
            '                            BUT for import lines, each import
            '                            line (textfile row line) is 
            '                            considered a header.
            '------------------------------------------------------------------
            Dim oRecordLine As RecordLine = Nothing

            ' Timesheets are kept out of grouping even when the table is multi-line, so every
            ' Timesheets record line becomes a header carrying its own error number.
            If (_MyobTable.TableInfo.MultiLine) AndAlso Not (_MyobTable.TableType = Common.MyobTableEnum.Timesheets) Then
              Select Case oPreviousMyobWriteLogFileLineType
                ' Only the start of the file or a blank line opens a new group. A record after any
                ' other line type, including a count or description line, is read as a
                ' continuation line.
                Case Common.MyobWriteLogFileLineType.BlankLine, Common.MyobWriteLogFileLineType.NotSet
                  oRecordLine = New RecordLine(strLine, RecordLineTypeEnum.Header)
                Case Else

                  oRecordLine = New RecordLine(strLine, RecordLineTypeEnum.Line)
              End Select
            Else
              oRecordLine = New RecordLine(strLine, RecordLineTypeEnum.Header)
            End If

            oRecordLines.Add(oRecordLine)

          Case Common.MyobWriteLogFileLineType.BlankLine
            '------------------------------------------------------------
            'Do nothing with this line.
            '------------------------------------------------------------

          Case Common.MyobWriteLogFileLineType.SuccessfulRecordsCount, _
                Common.MyobWriteLogFileLineType.SkippedRecordsCount, _
                Common.MyobWriteLogFileLineType.WarningsCount
            '------------------------------------------------------------
            'Check that the string starts with a number to make sure it
            'isn't some weird case that has messed us up when we try
            'to convert the string to a number.
            '------------------------------------------------------------
            If strLine.Length < 1 Then
              ' An empty line cannot reach here because it is classed as blank first. This check
              ' only guards Substring below.
              Throw New InvalidOperationException("Cannot interrogate count line as length of line is less than 1.")
            End If

            ' The count must begin at the first character, or GetNumberInString would throw with a
            ' less helpful message.
            If Not IsNumeric(strLine.Substring(0, 1)) Then
              Throw New InvalidOperationException( _
                String.Format("Expected numeric value to being count line but was '{0}'.", _
                              strLine.Substring(0, 1)))
            End If

            ' "111 records skipped." gives 111.
            Dim oGetNumberResult As GetNumberResult = GetNumberInString(strLine, 0)

            ' If the log holds the same count line twice, the later one wins.
            Select Case enuMyobWriteLogFileLineType
              Case Common.MyobWriteLogFileLineType.SuccessfulRecordsCount
                intSuccessfulRecordsCount = oGetNumberResult.Result
              Case Common.MyobWriteLogFileLineType.SkippedRecordsCount
                intSkippedRecordsCount = oGetNumberResult.Result
              Case Common.MyobWriteLogFileLineType.WarningsCount
                intWarningsCount = oGetNumberResult.Result
            End Select

          Case Common.MyobWriteLogFileLineType.WarningDescription, _
                Common.MyobWriteLogFileLineType.ErrorDescription
            '------------------------------------------------------------
            'Assume error or warning message follows Error or Warning
            'number on the first line, then determine what line it is
            'so that we can pop up a message with it later when writing
            'contents.
            '------------------------------------------------------------
            Dim strMessage As String = String.Empty

            ' Warning is only a starting value. Both description types overwrite it below.
            Dim enuErrorType As Common.MyobWriteLogFileErrorType = Common.MyobWriteLogFileErrorType.Warning
            Dim intPrefixLength As Integer = 0

            Select Case enuMyobWriteLogFileLineType
              Case Common.MyobWriteLogFileLineType.ErrorDescription
                ' These prefix lengths (6 and 8) must match the LineIdentifiers starting strings,
                ' or the number would be read from the wrong position.
                intPrefixLength = "Error ".Length
                enuErrorType = Common.MyobWriteLogFileErrorType.Error

              Case Common.MyobWriteLogFileLineType.WarningDescription
                intPrefixLength = "Warning ".Length
                enuErrorType = Common.MyobWriteLogFileErrorType.Warning
            End Select

            Dim oGetNumberResult As GetNumberResult = GetNumberInString(strLine, intPrefixLength)

            '-------------------------------------------------------------
            'Error Message could be blank or it may not have any number.
            '-------------------------------------------------------------
            If (oGetNumberResult.EndIndex < strLine.Length) AndAlso strLine.Substring(oGetNumberResult.EndIndex, 1) = ":" Then
              '-------------------------------------------------------------
              'Plus one skips the ":" char, the following space is
              'trimmed.
              '-------------------------------------------------------------
              strMessage = strLine.Substring(oGetNumberResult.EndIndex + 1, strLine.Length - (oGetNumberResult.EndIndex + 1)).TrimStart

            Else
              ' Example: "Warning 12 Disk full" gives number 12 and message "Disk full" once
              ' leading spaces are trimmed.
              strMessage = strLine.Substring(oGetNumberResult.EndIndex, strLine.Length - oGetNumberResult.EndIndex).TrimStart
            End If


            ' The key is the number read after the prefix, so each error or warning number must
            ' appear once. Dictionary.Add throws on a repeated number.
            oErrorDic.Add(oGetNumberResult.Result, _
                          New Generic.KeyValuePair(Of String, Common.MyobWriteLogFileErrorType)( _
                                                strMessage, _
                                                enuErrorType))

          Case Else
            Throw New InvalidOperationException( _
              String.Format("Cannot process this line as the detected MyobWriteLogFileLineType is '{0}'.", _
                            enuMyobWriteLogFileLineType.ToString))
        End Select

        ' The previous type is updated for every line, blank ones included, because the
        ' header/line choice above depends on it.
        oPreviousMyobWriteLogFileLineType = enuMyobWriteLogFileLineType
      End While


      '-----------------------------------------------------------------
      'READ the errors and warnings so
      'that they can be returned to the users and provide details so
      'that they can be corrected.
      '-----------------------------------------------------------------
      Dim strErrorNumber As String = String.Empty
      Dim oPreviousFirstMyobRecordMultiline As WriteModel.MyobRecord = Nothing

      ' Records are matched to messages only after the whole file has been read. The dictionary is
      ' then complete, whichever comes first in the file.
      For Each oRecordLine As RecordLine In oRecordLines
        Dim oErrorNumberGetNumberResult As GetNumberResult = Nothing

        '---------------------------------------------------------
        'Get the line without the Error number to pass through 
        'so that data can be converted using the Table Def from
        'the line data.
        '---------------------------------------------------------
        Dim strLineWithoutErrorNumber As String = String.Empty

        ' Only header lines start with the error number. Continuation lines are passed whole to
        ' the field parser.
        If oRecordLine.RecordLineType = RecordLineTypeEnum.Header Then
          oErrorNumberGetNumberResult = GetNumberInString(oRecordLine.FullLine, 0)
          ' The +1 skips the one separator character after the number. For "28\tA\tB\t" EndIndex
          ' is 2 and the remaining text is "A\tB\t".
          strLineWithoutErrorNumber = oRecordLine.FullLine.Substring(oErrorNumberGetNumberResult.EndIndex + 1, _
                                                                     (oRecordLine.FullLine.Length - oErrorNumberGetNumberResult.EndIndex - 1))
        Else
          strLineWithoutErrorNumber = oRecordLine.FullLine
        End If

        _loggerVerbose.DebugFormat("Detected '{0}' type line. Full line contents and then line without error number contents will follow this logger line.", _
                                   oRecordLine.FullLine.ToString)
        _loggerVerbose.Debug(oRecordLine.FullLine)
        _loggerVerbose.Debug(strLineWithoutErrorNumber)

        Dim oMyobRecord As WriteModel.MyobRecord = GetMyobRecordFromLine(strLineWithoutErrorNumber, _MyobTable)


        '----------------------------------------------------------------------------
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '----------------------------------------------------------------------------
        '----------------------------------------------------------------------------
        'Now create a record based off data so that it contains defauts and actual
        'definition in terms of types etc instread of strings.
        'This will mean that invalid import lines in the write log (the idividual
        'record lines should look the same as entries from the import text file
        'although the lines contribute to the error number)
        '
        'EG:
        'Error numbers for each line can be seen (like '28: Payment Code '' not
        'on file.....')
        '
        '28:            Payment Code ''' not on file. Record not imported.
        '       	ITEMNO	Description	            Display Info	...
        '                       LIGHTS001	Lights 001	Lights 001  ......
        '
        '----------------------------------------------------------------------------
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '----------------------------------------------------------------------------
        Dim blnCollectError As Boolean = False

        ' Under a multi-line table, a header sets the first-record link and every continuation
        ' points back to the latest header. Errors are collected only for headers, so each group
        ' yields at most one error or warning.
        If _MyobTable.TableInfo.MultiLine Then
          If Not (oErrorNumberGetNumberResult Is Nothing) Then
            '----- Header line -----
            blnCollectError = True

            oMyobRecord.IsFirstMultiLineRecord = True
            oPreviousFirstMyobRecordMultiline = oMyobRecord
          Else
            '----- Record line -----        
            blnCollectError = False
            ' The first record of a multi-line file is always a header, so this reference is set
            ' before any continuation line reads it.
            oMyobRecord.FirstMultiLineRecord = oPreviousFirstMyobRecordMultiline
          End If
        Else
          '----- Single line records -----        
          blnCollectError = True
        End If

        If blnCollectError Then
          ' Every header record's number must have a matching description line somewhere in the
          ' file, otherwise this lookup throws KeyNotFoundException.
          Dim oKvp As Generic.KeyValuePair(Of String, Common.MyobWriteLogFileErrorType) = _
            oErrorDic(oErrorNumberGetNumberResult.Result)

          '---------------------------------------------------------
          'Add the Error or Warning to the MyobErrorCollection
          'or MyobWarningCollection.
          '---------------------------------------------------------
          If (oKvp.Value = Common.MyobWriteLogFileErrorType.Error) Then

            ' Each entry ties the number, the message and the rebuilt record together, so the user
            ' can see which record to correct.
            oBatchCommitErrorCollection.Add( _
                                                    New WriteModel.MyobError(Common.MyobErrorType.BatchCommitError, _
                                                                    oErrorNumberGetNumberResult.Result, _
                                                                     oKvp.Key, _
                                                                     oMyobRecord))
          ElseIf (oKvp.Value = Common.MyobWriteLogFileErrorType.Warning) Then
            oBatchCommitWarningCollection.Add( _
                                                   New WriteModel.MyobError(Common.MyobErrorType.BatchCommitWarning, _
                                                                   oErrorNumberGetNumberResult.Result, _
                                                                    oKvp.Key, _
                                                                    oMyobRecord))
          End If
        End If
      Next

    End Using

    oMyobWriteLogFileInfo = New MyobWriteLogFileInfo(intSuccessfulRecordsCount, _
                                                     intSkippedRecordsCount, _
                                                     intWarningsCount, _
                                                     oBatchCommitErrorCollection, _
                                                     oBatchCommitWarningCollection)

    Return oMyobWriteLogFileInfo
  End Function
#End Region

#Region " Private Options "
  Private Function GetMyobRecordFromLine(ByVal oLineWithoutErrorNumber As String, _
                                         ByVal oTable As WriteModel.MyobTable) As WriteModel.MyobRecord

    ' NewRow supplies the typed record that the parsed values are written into.
    Dim oMyobRecord As WriteModel.MyobRecord = oTable.NewRow

    '----------------------------------------------------------
    '----------------------------------------------------------
    'NOTE THAT SPLIT SUBTRACTS THE NUMBER OF TABS 
    ' we not the count of a number of items.
    'IF FOR example "A, <tab> B, <tab> C, <tab> XYZ" 
    'detected coutn from splt is 4 so the field count
    'must be 4 too.
    '----------------------------------------------------------
    '----------------------------------------------------------
    Dim strSplitLine() As String = oLineWithoutErrorNumber.Split(CChar(vbTab))

    If (strSplitLine.Length = 0) Then
      Throw New InvalidOperationException( _
        String.Format("Split string (split using tab char) array count is 0 for MYOB table '{0}'.", oTable.TableName))
    End If

    ' The split must give exactly one more piece than there are fields, because each field is
    ' followed by a tab. Three fields "A\tB\tC\t" split into 4 pieces, the last one empty.
    If Not (strSplitLine.Length - 1) = oTable.Fields.Count Then
      For Each oMyobField As WriteModel.MyobFieldInfo In oTable.Fields
      Console.WriteLine(oMyobField.ColumnName)
      Next
      Throw New InvalidOperationException( _
        String.Format("Split string (split using tab char) array count of {1} does not match field count of {2} for MYOB table '{3}'.{0}Contents of line were:{0}{4}", _
                      Environment.NewLine, strSplitLine.Length.ToString, _
                      oTable.Fields.Count.ToString, _
                      oTable.TableName, _
                      oLineWithoutErrorNumber))

    End If

    '------------------------------------------------------
    'NOTE: The fields count >= the split count -1
    'because the split doesn't always reflect the number
    'of fields actually written in the Write Log due to
    'flattening which can cause more splits on the line
    'than there are fields, therefore the logic has to be:
    'split count - 1 (exclusive of the Error Number)
    '   <= fields count (inclusive)
    '<=>  fields count >= split count -1
    'AND of course the array loop isn't accurate as it
    'only takes existing.....
    '------------------------------------------------------
    If oMyobRecord.Table.Fields.Count < (strSplitLine.Length - 2) Then
      Throw New InvalidOperationException( _
                  String.Format("Table '{0}' with {1} fields has less fields than split string (split using tab char) array count of {2}.", _
                                oTable.TableName, _
                                oTable.Fields.Count.ToString, _
                                strSplitLine.Length.ToString))
    End If


    '---------------------------------------------------------------
    '---------------------------------------------------------------
    'PARSE EACH ITEM (Field entry) FROM THE SPLIT STRING MYOB 
    'RECORD LINE
    'AND analyse teh expected Field type TO convert it
    'to the correct value type
    'and store that too so that it can be included in
    'the Error List for user viewing.
    '---------------------------------------------------------------
    '---------------------------------------------------------------

    For intIndex As Integer = 0 To strSplitLine.Length - 2

      Console.WriteLine(String.Format("zzz |||| '{0}' : '{1}'", oMyobRecord(intIndex).ColumnName, strSplitLine(intIndex)))
      ' The field definition is found by the column name at this position, so the record's column
      ' order decides which piece goes to which field.
      Dim oMyobFieldInfo As MyobDb.WriteModel.MyobFieldInfo = oMyobRecord.Table.Fields(oMyobRecord(intIndex).ColumnName)
      Dim objValue As Object = GetFieldValueFromString(oMyobFieldInfo, strSplitLine(intIndex))

      oMyobRecord(intIndex).Value = objValue

    Next

    Return oMyobRecord
  End Function
  Private Function GetFieldValueFromString(ByVal oField As WriteModel.MyobFieldInfo, _
                                           ByVal oStringValue As String) As Object
    Dim objReturn As Object = Nothing

    '-------------------------------------------------------
    'Get the Datatype we want to convert the string value to.
    '-------------------------------------------------------
    If oField.Type Is GetType(String) Then
      '--------------------------------------------------------
      'Quick string conversion.
      '--------------------------------------------------------
      objReturn = oStringValue

    ElseIf oField.Type Is GetType(Int16) Then
      '--------------------------------------------------------
      'To account for times when the field types are
      'number types but the value for the field
      'has no value
      '--------------------------------------------------------
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToInt16(0)
      Else
        ' Convert uses the current culture. It throws FormatException for non-numeric text and
        ' OverflowException for values outside the type's range, and the other numeric branches
        ' behave the same way.
        objReturn = Convert.ToInt16(oStringValue)
      End If

    ElseIf oField.Type Is GetType(Int32) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToInt32(0)
      Else
        objReturn = Convert.ToInt32(oStringValue)
      End If

    ElseIf oField.Type Is GetType(Int64) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToInt64(0)
      Else
        objReturn = Convert.ToInt64(oStringValue)
      End If

    ElseIf oField.Type Is GetType(UInt16) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToUInt16(0)
      Else
        objReturn = Convert.ToUInt16(oStringValue)
      End If

    ElseIf oField.Type Is GetType(UInt32) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToUInt32(0)
      Else
        objReturn = Convert.ToUInt32(oStringValue)
      End If

    ElseIf oField.Type Is GetType(UInt64) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToUInt64(0)
      Else
        objReturn = Convert.ToUInt64(oStringValue)
      End If


    ElseIf oField.Type Is GetType(Single) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToSingle(0)
      Else
        objReturn = Convert.ToSingle(oStringValue)
      End If

    ElseIf oField.Type Is GetType(Double) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToDouble(0)
      Else
        objReturn = Convert.ToDouble(oStringValue)
      End If

    ElseIf oField.Type Is GetType(Decimal) Then
      If oStringValue.Trim = "" Then
        objReturn = Convert.ToDecimal(0)
      Else
        objReturn = Convert.ToDecimal(oStringValue)
      End If

    ElseIf oField.Type Is GetType(Date) Then
      If oStringValue.Trim = "" Then
        ' Date.MinValue stands for a blank date, in the same way 0 stands for a blank number.
        objReturn = Date.MinValue
      Else
        ' Convert.ToDateTime parses with the current culture, so the log's date format must match
        ' the machine's settings.
        objReturn = Convert.ToDateTime(oStringValue)
      End If
    ElseIf oField.Type Is GetType(TimeSpan) Then
      '--------------------------------------------------------
      'TIMESPAN has two different formats:
      '*  HH:MM      where 08:30 = 8hrs 30 mins
      '*  NNNNminutes with minutes >= 0
      'Displayed as HHMM HHMM or NNNN depending formats.
      '--------------------------------------------------------
      If oStringValue.Trim = "" Then
        '--------------------------------------------------------
        'I guess in this case it doesn't matter which format
        'to make up a 0 timespan. 
        '[objReturn = New TimeSpan(0), 
        'objReturn = New timespan(00, 00, 00), 
        'objReturn = New TimeSpan(0, 0, 0, 0)]
        '--------------------------------------------------------
        objReturn = New TimeSpan(0L)
      Else
        ' The format is chosen only by whether ":" is present: "08:30" is hours and minutes, and
        ' "0150" is a count of minutes.
        If oStringValue.Contains(":") Then
          '--------------------------------------------------------
          'This means string value utilises HH:MM format.
          '--------------------------------------------------------
          If Not (oStringValue.Length = 5) Then
            '--------------------------------------------------------
            'If contains ":" then HH:MM format is in place
            'THEN We expect string length of 5 to represent
            'a timespan because NNNN would have already been
            'handled above when it checked for blank string.
            '--------------------------------------------------------
            Throw New InvalidOperationException( _
              String.Format("Expected timespan string with length of 5 because ':' character was detected. String was '{0}'", _
                            oStringValue))
          End If
          If Not (oStringValue.Substring(2, 1) = ":") Then
            '--------------------------------------------------------
            'Ensure there is a ":" character in the correct place
            'because it exists in the string.
            '--------------------------------------------------------
            Throw New InvalidOperationException( _
              String.Format("Expected timespan string with 3rd character of ':'. String was '{0}'", _
                            oStringValue))
          End If

          Dim intHr As Integer = 0
          Dim intMin As Integer = 0

          If Not (IsNumeric(oStringValue.Substring(0, 2))) Then
            Throw New InvalidOperationException( _
              String.Format("Expected timespan string with first 2 letters (representing HH) numeric. String was '{0}'.", _
                            oStringValue))
          End If

          If Not (IsNumeric(oStringValue.Substring(3, 2))) Then
            Throw New InvalidOperationException( _
              String.Format("Expected timespan string with last 2 letters (representing MM) numeric. String was '{0}'.", _
                            oStringValue))
          End If

          intHr = Convert.ToInt32(oStringValue.Substring(0, 2))
          intMin = Convert.ToInt32(oStringValue.Substring(3, 2))


          ' TimeSpan accepts minutes above 59 and carries them into hours, so "00:90" becomes 1
          ' hour 30 minutes. The two hour digits allow at most 99 hours.
          Dim oTimespan As New TimeSpan(intHr, intMin, 0)
          objReturn = oTimespan
        Else
          '------------------------------------------------------------
          'This means string value isn't using HH:MM format so
          'use NNNN minutes format. So convert NNNN minutes into
          'number of minutes.
          '------------------------------------------------------------
          If Not (oStringValue.Length = 4) Then
            '------------------------------------------------------------
            'String value should represent minutes using 4 integers 
            'only as '00:00' would have been handled in earlier case.
            '------------------------------------------------------------
            Throw New InvalidOperationException( _
              String.Format("Expected timespan string with length of 5 because no ':' character was detected. String was '{0}'", _
                            oStringValue))
          End If

          If Not (IsNumeric(oStringValue)) Then
            '--------------------------------------------------------
            'Ensure that the value is numeric....
            '--------------------------------------------------------
            Throw New InvalidOperationException( _
              String.Format("Expected timespan string with all letters numeric (representing NNNN minutes). String was '{0}'", _
                            oStringValue))
          End If

          Dim intAmountOfMinutes As Integer = Convert.ToInt32(oStringValue)

          ' "0150" becomes 150 minutes, which is 2 hours 30 minutes.
          Dim oTimespan As New TimeSpan(0, intAmountOfMinutes, 0)
          objReturn = oTimespan
        End If
      End If

    ElseIf oField.Type Is GetType(Guid) Then
      ' There is no blank branch here, so an empty value goes straight to the Guid constructor,
      ' which rejects it.
      Dim oGuid As New Guid(oStringValue)
      objReturn = oGuid

    ElseIf oField.Type Is GetType(Common.MyobBooleanNonZeroEnum) Then
      '--------------------------------------------------------
      '*BOOLEANS* Boolean, Nonzero, Flag (flag means non-zero)
      'NO means blank
      'If Not value was blank then zero means false and 
      'any other number means true
      'If value is blank then false
      '--------------------------------------------------------
      If Not (oStringValue = String.Empty) AndAlso Not (oStringValue = "0") Then
        ' Any non-empty text other than "0" gives Yes. An empty string or "0" gives No.
        objReturn = Common.MyobBooleanNonZeroEnum.Yes
      Else
        objReturn = Common.MyobBooleanNonZeroEnum.No
      End If

    ElseIf oField.Type Is GetType(Common.MyobBooleanYesNoEnum) Then
      ' The match is exact and case-sensitive, so "y" or " Y" throws.
      If oStringValue = "Y" Then
        objReturn = Common.MyobBooleanYesNoEnum.Yes
      ElseIf oStringValue = "N" Then
        objReturn = Common.MyobBooleanYesNoEnum.No
      ElseIf oStringValue = String.Empty Then
        objReturn = Common.MyobBooleanYesNoEnum.Null
      Else
        Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobBooleanYesNoEnum.", _
                        oStringValue))
      End If

    ElseIf oField.Type Is GetType(Common.MyobCustomListType) Then
      '--------------------------------------------------------
      '*Custom List Type* I Item, C Customer, S Supplier, 
      'E Employee, P Personal. Customisable lists of general 
      'options that appear in various parts of MYOB software.
      '--------------------------------------------------------
      Select Case oStringValue
        ' Each code must match exactly, with case and no spaces. Anything else throws, so a new
        ' code needs its own Case.
        Case "I" : objReturn = Common.MyobCustomListType.Item
        Case "C" : objReturn = Common.MyobCustomListType.Customer
        Case "S" : objReturn = Common.MyobCustomListType.Supplier
        Case "E" : objReturn = Common.MyobCustomListType.Employee
        Case "P" : objReturn = Common.MyobCustomListType.Personal
        Case "" : objReturn = Common.MyobCustomListType.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobCustomListType.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobDeliveryStatus) Then
      Select Case oStringValue
        Case "P" : objReturn = Common.MyobDeliveryStatus.ToBePrinted
        Case "E" : objReturn = Common.MyobDeliveryStatus.ToBeEmailed
        Case "B" : objReturn = Common.MyobDeliveryStatus.ToBePrintedAndEmailed
        Case "A" : objReturn = Common.MyobDeliveryStatus.PrintedOrEmailed
        Case "" : objReturn = Common.MyobDeliveryStatus.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobDeliveryStatus.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobEmploymentCategory) Then
      Select Case oStringValue
        Case "P" : objReturn = Common.MyobEmploymentCategory.Permanent
        Case "T" : objReturn = Common.MyobEmploymentCategory.Temporary
        Case "" : objReturn = Common.MyobEmploymentCategory.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobEmploymentCategory.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobEmploymentStatus) Then
      Select Case oStringValue
        Case "F" : objReturn = Common.MyobEmploymentStatus.FullTime
        Case "P" : objReturn = Common.MyobEmploymentStatus.PartTime
        Case "O" : objReturn = Common.MyobEmploymentStatus.Other
        Case "C" : objReturn = Common.MyobEmploymentStatus.Casual
        Case "" : objReturn = Common.MyobEmploymentStatus.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobEmploymentStatus.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobHeaderDetail) Then
      '--------------------------------------------------------
      '*DETAIL*  H Header (as in split mode you will enter 
      'information into two tables, one for header records and
      'one for detail records), blank Detail.
      '--------------------------------------------------------
      If oStringValue = "H" Then
        objReturn = Common.MyobHeaderDetail.Header
      ElseIf oStringValue = "" Then
        objReturn = Common.MyobHeaderDetail.Detail
      Else
        Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobHeaderDetail.", _
                        oStringValue))
      End If

    ElseIf oField.Type Is GetType(Common.MyobMethodOfTermination) Then
      Select Case oStringValue
        Case "C" : objReturn = Common.MyobMethodOfTermination.ByConcent
        Case "N" : objReturn = Common.MyobMethodOfTermination.ByNotice
        Case "S" : objReturn = Common.MyobMethodOfTermination.Summarily
        Case "O" : objReturn = Common.MyobMethodOfTermination.Other
        Case "" : objReturn = Common.MyobMethodOfTermination.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobMethodOfTermination.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobPaymentIsDue) Then
      Select Case oStringValue
        ' These codes are compared as strings, so "00" or " 0" throws rather than mapping to COD.
        Case "0" : objReturn = Common.MyobPaymentIsDue.COD
        Case "1" : objReturn = Common.MyobPaymentIsDue.Prepaid
        Case "2" : objReturn = Common.MyobPaymentIsDue.InNumberOfDays
        Case "3" : objReturn = Common.MyobPaymentIsDue.OnDayOfMonth
        Case "4" : objReturn = Common.MyobPaymentIsDue.NumberOfDaysAfterEndOfMonth
        Case "5" : objReturn = Common.MyobPaymentIsDue.DayOfMonthAfterEndOfMnoth
        Case "" : objReturn = Common.MyobPaymentIsDue.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobPaymentIsDue.", _
                        oStringValue))
      End Select


    ElseIf oField.Type Is GetType(Common.MyobPurchaseStatus) Then
      Select Case oStringValue
        Case "Q" : objReturn = Common.MyobPurchaseStatus.Quote
        Case "O" : objReturn = Common.MyobPurchaseStatus.Order
        Case "B" : objReturn = Common.MyobPurchaseStatus.Bill
        ' The debit code is two letters, so single-character matching would not be enough here.
        Case "DR" : objReturn = Common.MyobPurchaseStatus.Debit
        Case "" : objReturn = Common.MyobPurchaseStatus.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobPurchaseStatus.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobSaleStatus) Then
      Select Case oStringValue
        Case "Q" : objReturn = Common.MyobSaleStatus.Quote
        Case "O" : objReturn = Common.MyobSaleStatus.Order
        Case "I" : objReturn = Common.MyobSaleStatus.Invoice
        ' The credit code is two letters, like the purchase debit code.
        Case "CR" : objReturn = Common.MyobSaleStatus.Credit
        Case "" : objReturn = Common.MyobSaleStatus.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobSaleStatus.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobGender) Then
      Select Case oStringValue
        Case "M" : objReturn = Common.MyobGender.Male
        Case "F" : objReturn = Common.MyobGender.Female
        Case "" : objReturn = Common.MyobGender.Null
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobGender.", _
                        oStringValue))
      End Select

    ElseIf oField.Type Is GetType(Common.MyobEmploymentBasis) Then
      '--------------------------------------------------------
      '*Employment Basis* 0 Individual, 1 Labour Hire, 
      '2 Other.  48,212, always stored as number, but displayed 
      'as text string strings can be changed used in the Name
      'field of the MYOB *General Settings - Examples:* 
      '"Full Time" 0 0:00 38 8:00, Holidays 48 212, Pay 
      'Frequency 0 Fortnightly, Employment Category 0 
      'Permanent, Employment Status 0 Full Time.  
      'Permitted entries: number corresponding to a text 
      'string in the Name field of this field in the General 
      ' Settings screen. 
      '--------------------------------------------------------
      Select Case oStringValue
        Case "0" : objReturn = Common.MyobEmploymentBasis.Individual
        Case "1" : objReturn = Common.MyobEmploymentBasis.LabourHire
        Case "2" : objReturn = Common.MyobEmploymentBasis.Others
        Case "" : objReturn = Nothing
        Case Else
          Throw New InvalidOperationException( _
          String.Format("Cannot convert value '{0}' to  MyobEmploymentBasis.", _
                        oStringValue))
      End Select

    Else
      ' Types are compared with Is, so only the exact types listed convert. Any other field type
      ' needs its own branch before it can be read back.
      Throw New InvalidOperationException( _
        String.Format("Unable to convert MYOB Field of type '{0}' as it is not implemented. String value was '{1}'.", _
                      oField.Type.Name, _
                      oStringValue))
    End If

    Return objReturn
  End Function
  Private Function DetermineMyobWriteLogFileLineType(ByVal oLine As String) As Common.MyobWriteLogFileLineType
    Dim enuMyobWriteLogFileLineType As Common.MyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.NotSet


    ' The tab test runs first, so any line holding a tab is a record. This holds even when its
    ' text would also match a count suffix or an "Error "/"Warning " prefix.
    If Not (oLine.IndexOf(CChar(vbTab)) = -1) Then
      '-------------------------------------------------------------------
      'Assumption is that a record line will always contain a tab()
      'because table fields are separated by tab characters.
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.Record


    ElseIf (oLine = String.Empty) Then
      '-------------------------------------------------------------------
      'Check blank before trying to detect absence of <tab> (>= 0) by 
      'if there is a tab at all
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.BlankLine

    ElseIf oLine.EndsWith(LineIdentifiers.SuccessfulRecordsEndsWithString) Then
      '-------------------------------------------------------------------
      'Example of string it finds "10098999 records imported without 
      'errors."
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.SuccessfulRecordsCount

    ElseIf oLine.EndsWith(LineIdentifiers.SkippedRecordsEndsWithString) Then
      '-------------------------------------------------------------------
      'Example of string the below statement picks up was 
      '"111000 records skipped."
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.SkippedRecordsCount

    ElseIf oLine.EndsWith(LineIdentifiers.WarningsCountEndsWithString) Then
      '-------------------------------------------------------------------
      'Example of string detected with below detects "111 records 
      'imported with warnings."
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.WarningsCount

    ElseIf oLine.StartsWith(LineIdentifiers.WarningDescriptionStartingString) Then
      '-------------------------------------------------------------------
      'Example of string detected with below detects "Warning 
      'something blah blah...."
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.WarningDescription

    ElseIf oLine.StartsWith(LineIdentifiers.ErrorDescriptionStartingString) Then
      '-------------------------------------------------------------------
      'Example of string it detects with below is "Error something 
      'blah blah..."
      '-------------------------------------------------------------------
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.ErrorDescription

    Else


      ' Lines matching none of the patterns, including lines of only spaces, come back as Unknown,
      ' and Read throws on them.
      enuMyobWriteLogFileLineType = Common.MyobWriteLogFileLineType.Unknown

    End If


    Return enuMyobWriteLogFileLineType
  End Function
  ''' <summary>
  ''' Reads an integer starting at oStartIndex and returns it with EndIndex, the absolute index of
  ''' the first character after it. For "Error 28: msg" with start 6 the result is 28 with EndIndex
  ''' 8, which points at the ":". A single leading "-" is accepted so negative numbers can be read.
  ''' </summary>
  Private Function GetNumberInString(ByVal oString As String, ByVal oStartIndex As Integer) As GetNumberResult
    If oString.Length < (oStartIndex + 1) Then
      Throw New InvalidOperationException( _
        String.Format(""))
    End If

    Dim oReturn As New GetNumberResult
    Dim intEndIndex As Integer = 0
    '-------------------------------------------------------------------
    'Loops so x = 0 then x < char, x = 1 then x <char,...., x = n then x <char....
    '....x = n - 1, whether x <char.
    '
    'if x = n then x <char=n  <=> x <= len = n+1,.... x <= start + n = len
    '
    'Range to go = char - x + 1  <=> range to go = char - n.
    'use range to go because end point it has been evaluated True and we need only x<char not x<=char
    '-------------------------------------------------------------------
    Do While (oString.Length > (oStartIndex + intEndIndex)) AndAlso _
             ((IsNumeric(oString.Substring(oStartIndex, intEndIndex + 1)) _
             OrElse (oString.Substring(oStartIndex, intEndIndex + 1) = "-")) AndAlso _
             Not (oString.Substring(intEndIndex, 1) = vbTab))
      intEndIndex += 1
    Loop

    ' No digit was found at the start position, so there is no number to return and the caller
    ' gets an exception instead of a zero.
    If intEndIndex = 0 Then
      Throw New InvalidOperationException( _
        String.Format("Character at start index was not a number '{0}'.", oString.Substring(oStartIndex, 1)))
    End If

    '------------------------------------------------------------------------------
    '------------------------------------------------------------------------------
    'Negative numbers are allowed, so the conversion to Int32 below
    'may throw if the string holds anything other than a number.
    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    oReturn.Result = Convert.ToInt32(oString.Substring(oStartIndex, intEndIndex))
    ' EndIndex is made absolute by adding the start offset back, so callers can use it directly
    ' with Substring on the whole line.
    oReturn.EndIndex = oStartIndex + intEndIndex

    Return oReturn
  End Function
#End Region

End Class
End Namespace
