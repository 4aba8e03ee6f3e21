' Defines the abstract base for MYOB connection property sets. Derived classes supply the
' application type, driver, name, connection string and cloning. This class derives the write-log
' file name from the application type, renders the public properties as a display string for a
' tool strip, and offers helpers to read a developer key file and to test whether an enum or
' string property is unset.
Imports Cyvorix.Framework.MyobDb.Common
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Namespace Connection

   <ClassInterface(ClassInterfaceType.AutoDual), ComVisible(True)> _
   Public MustInherit Class MyobConnectionPropertiesBase
      Implements IMyobConnectionProperties
      Implements ICloneable

#Region "Interface"

      Public MustOverride ReadOnly Property ApplicationType() As MyobApplicationEnum _
         Implements IMyobConnectionProperties.ApplicationType


      Public MustOverride Property ExpectedApplicationType() As MyobApplicationEnum _
         Implements IMyobConnectionProperties.ExpectedApplicationType

      Public MustOverride Overloads ReadOnly Property ConnectionType() As MyobConnectionTypeEnum _
         Implements IMyobConnectionProperties.ConnectionType

      Public MustOverride Property Driver() As String _
         Implements IMyobConnectionProperties.Driver

      Public MustOverride Overloads Function ToConnectionString() As String _
         Implements IMyobConnectionProperties.ToConnectionString

      Public MustOverride ReadOnly Property Name() As String _
         Implements IMyobConnectionProperties.Name

      Public MustOverride Function Clone() As Object Implements ICloneable.Clone

      ''' <summary>
      ''' Maps the application type to the name of the log file used by batch-commit writes:
      ''' AccountRight and Premier use one name, and the other known types use the other.
      ''' </summary>
      Public ReadOnly Property WriteLogFileName() As String _
         Implements IMyobConnectionProperties.WriteLogFileName
         Get
            Dim fileName As String = String.Empty
            Select Case ApplicationType
               Case MyobApplicationEnum.AccountRight
                  fileName = "MYOBLOG.TXT"
               Case MyobApplicationEnum.Premier
                  fileName = "MYOBLOG.TXT"
               Case MyobApplicationEnum.SmallBusinessTrial
                  fileName = "MYOBPLOG.TXT"
               Case MyobApplicationEnum.MYOB2005
                  fileName = "MYOBPLOG.TXT"
               Case MyobApplicationEnum.SmallBusiness
                  fileName = "MYOBPLOG.TXT"
               Case MyobApplicationEnum.NotSet
                  ' NotSet and any unlisted value both throw, so a valid ApplicationType is
                  ' required before this is read.
                  Throw New InvalidOperationException(String.Format("Could not return WriteLogFileName for MyobApplicationEnum '{0}'.", Me.ApplicationType.ToString))
               Case Else
                  Throw New InvalidOperationException(String.Format("Could not return WriteLogFileName for MyobApplicationEnum '{0}'.", Me.ApplicationType.ToString))
            End Select
            Return fileName
         End Get
      End Property

      ''' <summary>
      ''' Returns only the first line of the file, read as UTF-8; an empty file gives Nothing,
      ''' because ReadLine returns Nothing at the end of the stream.
      ''' </summary>
      Public Shared Function ReadDevKey(ByVal [file] As FileInfo) As String
         If [file] Is Nothing Then Throw New ArgumentNullException("file")
         If Not [file].Exists Then Throw New ArgumentException("Unable to find developer key file: " & [file].FullName, "file")
         Dim reader As New StreamReader([file].FullName, New System.Text.UTF8Encoding())
         Dim result As String
         Try
            result = reader.ReadLine
         Finally
            ' Closed in Finally, so the file handle is released even when ReadLine fails.
            reader.Close()
         End Try

         Return result
      End Function


		''' <summary>
		''' Relative paths are resolved against the current directory by GetFullPath before the
		''' existence check and the read; otherwise it behaves like the FileInfo overload.
		''' </summary>
		Public Shared Function ReadDevKey(ByVal path As String) As String

			Dim result As String

			If File.Exists(System.IO.Path.GetFullPath(path)) Then


				Dim reader As New StreamReader(System.IO.Path.GetFullPath(path), New System.Text.UTF8Encoding())

				Try
					result = reader.ReadLine
				Finally
					reader.Close()
				End Try

			Else
				Throw New ArgumentException("Unable to find developer key file: " + System.IO.Path.GetFullPath(path))
			End If

			Return result

		End Function

#End Region

      Public Sub New()
         MyBase.New()
      End Sub

      ''' <summary>
      ''' The information in this class is displayed when it's contained within a tool strip text box.
      ''' </summary>
      Public Overrides Function ToString() As String Implements IMyobConnectionProperties.ToString
         ' Builds text such as "Driver: 'x', Name: 'y'" from the public instance properties found
         ' by reflection.
         Dim sb As New StringBuilder(512)
         Dim t As Type = Me.GetType
         Dim pis() As PropertyInfo = t.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
         For Each pi As PropertyInfo In pis
            Dim attrs() As Object
            attrs = pi.GetCustomAttributes(GetType(BrowsableAttribute), True)
            ' WriteLogFileName is never listed. Other properties without a Browsable attribute are
            ' always listed, and those with one must be browsable. Each value goes through CStr, so a
            ' value CStr cannot convert throws.
            If pi.Name <> "WriteLogFileName" AndAlso ((attrs.Length = 0) OrElse DirectCast(attrs.GetValue(0), BrowsableAttribute).Browsable) Then
               sb.Append(pi.Name)
               sb.Append(": '")
               sb.Append(CStr(pi.GetValue(Me, Nothing)))
               sb.Append("', ")
            End If
         Next
         ' Drops the trailing ", " left by the last entry; when no property is listed, the result
         ' is an empty string.
         If sb.Length > 2 Then sb.Remove(sb.Length - 2, 2)
         Return sb.ToString
      End Function

      ''' <summary>
      ''' An enum counts as empty when its value is 0, and a string when it is Nothing or ""; any
      ''' other property type throws.
      ''' </summary>
      Protected Function IsEmpty(ByVal propInfo As PropertyInfo) As Boolean
         If propInfo.PropertyType.IsEnum Then
            Return CInt(propInfo.GetValue(Me, Nothing)) = 0
         ElseIf propInfo.PropertyType Is GetType(String) Then
            Return (propInfo.GetValue(Me, Nothing) Is Nothing OrElse CStr(propInfo.GetValue(Me, Nothing)) = String.Empty)
         Else
            Throw New ApplicationException("Unexpected type of property in MyobConnectionProperties.ToConnectionString(): '" & propInfo.Name & "' of type " & propInfo.PropertyType.Name)
         End If
      End Function

   End Class

End Namespace
