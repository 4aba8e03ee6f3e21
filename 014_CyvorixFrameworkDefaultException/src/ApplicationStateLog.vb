' Captures a snapshot of the machine, user, thread, application domain and root assembly at the
' moment an instance is built. All values are read once in the constructor and exposed through
' read-only properties, so later calls never refresh them. The root assembly comes from
' ExceptionHandlerHelper, and its title, description, product and company are pulled from its
' custom attributes. ToString hands the instance to GenericObjectVisualiser to produce its text
' form.
Imports System.Net
Imports System.Reflection
Imports System.Threading

Imports Cyvorix.Framework.ObjectVisualiser

<Serializable()> _
Public Class ApplicationStateLog

	Public Sub New()
		' Local time, not UTC, so snapshots taken on machines in different time zones are not
		' directly comparable.
		_CurrentDateTime = Date.Now
		_ComputerName = Environment.MachineName
		_UserName = Environment.UserName
		_DomainName = Environment.UserDomainName
           ' Resolves the host name and keeps only the first address returned, which may be IPv4
           ' or IPv6 depending on resolution order.
           _ComputerIPAddress = Dns.GetHostEntry(Dns.GetHostName).AddressList(0).ToString()
		' Nothing when the current thread was never given a name.
		_ThreadName = Thread.CurrentThread.Name
		_AppDomainName = AppDomain.CurrentDomain.FriendlyName

           Dim RootAssembly As Assembly = GetRootAssembly()
           _EntryAssemblyName = RootAssembly.FullName

           Dim RootAssemblyAttributes() As Object = RootAssembly.GetCustomAttributes(True)
           For Each Attribute As Object In RootAssemblyAttributes
               ' Exact type match, so an attribute subclass is not picked up. Attributes the
               ' assembly lacks leave the matching field Nothing, and a repeated one overwrites
               ' the earlier value.
               If Attribute.GetType Is GetType(AssemblyTitleAttribute) Then
                   _EntryAssemblyTitle = (CType(Attribute, AssemblyTitleAttribute)).Title
               ElseIf Attribute.GetType Is GetType(AssemblyDescriptionAttribute) Then
                   _EntryAssemblyDescription = (CType(Attribute, AssemblyDescriptionAttribute)).Description
               ElseIf Attribute.GetType Is GetType(AssemblyProductAttribute) Then
                   _EntryAssemblyProduct = (CType(Attribute, AssemblyProductAttribute)).Product
               ElseIf Attribute.GetType Is GetType(AssemblyCompanyAttribute) Then
                   _EntryAssemblyCompany = (CType(Attribute, AssemblyCompanyAttribute)).Company
               End If
           Next

	End Sub

	Private _CurrentDateTime As DateTime
	Public ReadOnly Property CurrentDateTime() As DateTime
		Get
			Return _CurrentDateTime
		End Get
	End Property

	Private _ComputerName As String
	Public ReadOnly Property ComputerName() As String
		Get
			Return _ComputerName
		End Get
	End Property

	Private _UserName As String
	Public ReadOnly Property UserName() As String
		Get
			Return _UserName
		End Get
	End Property

	Private _DomainName As String
	Public ReadOnly Property DomainName() As String
		Get
			Return _DomainName
		End Get
	End Property

	Private _ComputerIPAddress As String
	Public ReadOnly Property ComputerIPAddress() As String
		Get
			Return _ComputerIPAddress
		End Get
	End Property

	Private _ThreadName As String
	Public ReadOnly Property ThreadName() As String
		Get
			Return _ThreadName
		End Get
	End Property

	Private _AppDomainName As String
	Public ReadOnly Property AppDomainName() As String
		Get
			Return _AppDomainName
		End Get
	End Property

	Private _EntryAssemblyName As String
	Public ReadOnly Property EntryAssemblyName() As String
		Get
			Return _EntryAssemblyName
		End Get
	End Property

       Private _EntryAssemblyTitle As String
       Public ReadOnly Property EntryAssemblyTitle() As String
           Get
               Return _EntryAssemblyTitle
           End Get
       End Property

       Private _EntryAssemblyDescription As String
       Public ReadOnly Property EntryAssemblyDescription() As String
           Get
               Return _EntryAssemblyDescription
           End Get
       End Property

       Private _EntryAssemblyProduct As String
       Public ReadOnly Property EntryAssemblyProduct() As String
           Get
               Return _EntryAssemblyProduct
           End Get
       End Property

       Private _EntryAssemblyCompany As String
       Public ReadOnly Property EntryAssemblyCompany() As String
           Get
               Return _EntryAssemblyCompany
           End Get
       End Property

       Private Function GetRootAssembly() As Assembly
           Return ExceptionHandlerHelper.GetRootAssembly()
       End Function

	Public Overrides Function ToString() As String
		' Passes the instance itself, so the text reflects the values captured at construction,
		' not the current environment.
		Dim vis As New GenericObjectVisualiser(Me)
		vis.Visualise()
		Return vis.Result
	End Function

End Class
