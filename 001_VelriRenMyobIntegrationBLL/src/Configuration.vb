''' <summary>
''' The MYOB ODBC settings of this program, added to the shared settings class (Configuration.Live.vb):
''' company file, sign-in, the MYOB application and its country and version, and the credits option.
''' </summary>
Partial Public Class Configuration
    Public Property MYOBFileLocation As String
    Public Property MYOBUserName As String
    Public Property MYOBPassword As String
    Public Property ApplicationLocation As String
    Public Property MYOBCountry As String
    Public Property MYOBVersion As String
    Public Property CreditsFromCW As Boolean
End Class
