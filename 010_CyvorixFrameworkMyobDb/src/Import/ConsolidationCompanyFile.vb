Imports Cyvorix.Framework.MyobDb.Connection


Namespace Import

''' <summary>
''' One company file taking part in consolidation, with its id, name, path, state flags and
''' connection.
''' </summary>
Public Class ConsolidationCompanyFile

   ''' <summary>
   ''' IsLocked and IsHistorical start False and LastImported starts at the Date default
   ''' (Date.MinValue), until set.
   ''' </summary>
   Public Sub New(ByVal fileId As Integer, ByVal name As String, ByVal pathAndFileName As String, ByVal myobConnection As IMyobConnection)
      Me.mFileId = fileId
      Me.mPathAndFileName = pathAndFileName
      Me.mName = name
      ' The connection is stored as given. It is not opened, checked for Nothing or copied.
      Me._MyobCompanyFileConnection = myobConnection
   End Sub

   ''' <summary>
   ''' Gets or sets the file id.
   ''' </summary>
   ''' <value>The file id.</value>
   Public Property FileId() As Integer
      Set(ByVal value As Integer)
         mFileId = value
      End Set
      Get
         Return mFileId
      End Get
   End Property
   Private mFileId As Integer

   ''' <summary>
   ''' Gets or sets the name of the company file.
   ''' </summary>
   ''' <value>The name.</value>
   Property Name() As String
      Get
         Return mName
      End Get
      Set(ByVal Value As String)
         mName = Value
      End Set
   End Property
   Private mName As String

   ''' <summary>
   ''' Gets or sets the path to the company file.
   ''' </summary>
   ''' <value>The path.</value>
   Property PathAndFileName() As String
      Get
         Return mPathAndFileName
      End Get
      Set(ByVal Value As String)
         mPathAndFileName = Value
      End Set
   End Property
   Private mPathAndFileName As String

   ''' <summary>
   ''' Gets or sets a value indicating whether [is locked].
   ''' </summary>
   ''' <value><c>true</c> if [is locked]; otherwise, <c>false</c>.</value>
   Property IsLocked() As Boolean
      Get
         Return mIsLocked
      End Get
      Set(ByVal Value As Boolean)
         mIsLocked = Value
      End Set
   End Property
   Private mIsLocked As Boolean = False

   ''' <summary>
   ''' Gets or sets a value indicating whether this instance is historical.
   ''' </summary>
   ''' <value>
   ''' 	<c>true</c> if this instance is historical; otherwise, <c>false</c>.
   ''' </value>
   Public Property IsHistorical() As Boolean
      Get
         Return mIsHistorical
      End Get
      Set(ByVal Value As Boolean)
         mIsHistorical = Value
      End Set
   End Property
   Private mIsHistorical As Boolean = False

   ''' <summary>
   ''' Gets or sets the last imported.
   ''' </summary>
   ''' <value>The last imported.</value>
   Public Property LastImported() As Date
      Get
         Return _LastImported
      End Get
      Set(ByVal value As Date)
         _LastImported = value
      End Set
   End Property
   ''' <summary>
   ''' Holds Date.MinValue until set, so test for it before treating it as a real import time.
   ''' </summary>
   Private _LastImported As Date

   ''' <summary>
   ''' Gets or sets the myob company file connection.
   ''' </summary>
   ''' <value>The myob company file connection.</value>
   Public Property MyobCompanyFileConnection() As IMyobConnection
      Get
         Return _MyobCompanyFileConnection
      End Get
      Set(ByVal value As IMyobConnection)
         _MyobCompanyFileConnection = value
      End Set
   End Property

   ''' <summary>
   ''' This class never opens, closes or disposes the connection. Its lifetime stays with the
   ''' creator.
   ''' </summary>
   Private _MyobCompanyFileConnection As IMyobConnection
End Class

End Namespace
