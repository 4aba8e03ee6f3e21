' Registers or unregisters .NET assemblies for COM as a custom setup step. Commit and Uninstall
' each read a comma-separated "Assemblies" parameter from the install context. Each entry is
' looked up first as given and then relative to the folder holding this installer assembly. The
' loaded assembly is passed to RegistrationServices, and entries found in neither place are only
' logged, so a missing file never fails the setup.
Imports System
Imports System.Collections
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Reflection

<RunInstaller(True)> _
Public Class ComRegister
	Inherits Installer

	Public Overrides Sub Install(savedState As IDictionary)
		MyBase.Install(savedState)
	End Sub

	Public Overrides Sub Rollback(savedState As IDictionary)
		MyBase.Rollback(savedState)
	End Sub

	''' <summary>
	''' Registration runs at commit, after the base commit, rather than at install. SetCodeBase
	''' records each assembly's file location in the registry along with its COM entries.
	''' </summary>
	Public Overrides Sub Commit(savedState As IDictionary)
		MyBase.Commit(savedState)

		' With no Assemblies parameter, nothing is registered and the commit still completes.
		If Not Context.Parameters.ContainsKey("Assemblies") Then Return

		' For example "A.dll, lib\B.dll" gives two entries, each trimmed below; an empty entry
		' fails both File.Exists checks and is just logged.
		Dim paths As String() = Context.Parameters("Assemblies").Split(New Char() {","C})

		Dim thisAsmbly As [Assembly] = [Assembly].GetExecutingAssembly()

		For Each pathEntry As String In paths
			Dim assemblyPath As String = pathEntry.Trim()
			' A relative entry is first resolved against the process working directory, and only
			' then against this assembly's own folder.
			If File.Exists(assemblyPath) Then
				RegisterAssembly([Assembly].LoadFile(assemblyPath), AssemblyRegistrationFlags.SetCodeBase)
			ElseIf File.Exists(Path.Combine(Path.GetDirectoryName(thisAsmbly.Location), assemblyPath)) Then
				RegisterAssembly([Assembly].LoadFile(Path.Combine(Path.GetDirectoryName(thisAsmbly.Location), assemblyPath)), AssemblyRegistrationFlags.SetCodeBase)
			Else
				Context.LogMessage("Unable to find assembly file: " & assemblyPath)
			End If
		Next
	End Sub

	''' <summary>
	''' Mirrors Commit with the same parameter and lookup order, but removes the COM registration
	''' instead; unfound files are logged, not raised.
	''' </summary>
	Public Overrides Sub Uninstall(savedState As IDictionary)
		MyBase.Uninstall(savedState)

		If Not Context.Parameters.ContainsKey("Assemblies") Then Return

		Dim paths As String() = Context.Parameters("Assemblies").Split(New Char() {","C})

		Dim thisAsmbly As [Assembly] = [Assembly].GetExecutingAssembly()

		For Each pathEntry As String In paths
			Dim assemblyPath As String = pathEntry.Trim()
			If File.Exists(assemblyPath) Then
				UnRegisterAssembly([Assembly].LoadFile(assemblyPath))
			ElseIf File.Exists(Path.Combine(Path.GetDirectoryName(thisAsmbly.Location), assemblyPath)) Then
				UnRegisterAssembly([Assembly].LoadFile(Path.Combine(Path.GetDirectoryName(thisAsmbly.Location), assemblyPath)))
			Else
				Context.LogMessage("Unable to find assembly file: " & assemblyPath)
			End If
		Next
	End Sub

#Region "COM Registration Code"

	Private Sub UnRegisterAssembly(targetAssembly As [Assembly])
		Dim services As RegistrationServices = New RegistrationServices()

		services.UnregisterAssembly(targetAssembly)
	End Sub

	Private Sub RegisterAssembly(targetAssembly As [Assembly])
		Me.RegisterAssembly(targetAssembly, AssemblyRegistrationFlags.None)
	End Sub

	''' <summary>
	''' A new RegistrationServices is created per call, and the flags decide which extra registry
	''' entries are written.
	''' </summary>
	Private Sub RegisterAssembly(targetAssembly As [Assembly], flags As AssemblyRegistrationFlags)
		Dim services As RegistrationServices = New RegistrationServices()

		services.RegisterAssembly(targetAssembly, flags)
	End Sub

#End Region

End Class
