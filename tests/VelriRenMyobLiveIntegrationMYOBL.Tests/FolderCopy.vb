Imports System.IO

''' <summary>
''' Copies the AccountRight stand-in's sample data for a test (program 2's other test projects link this file).
''' </summary>
Friend Module FolderCopy

    Friend Sub CopyFolder(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f As String In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub
End Module
