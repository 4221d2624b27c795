' Wraps SharpCompress to read the archive at SourcePath\WorkingArchive. ShowFileList fills
' FileList with the keys of the file entries, and ExtractFiles writes each file entry under
' SourcePath, creating its folders. Both calls open the archive anew and skip directory entries,
' so SourcePath and WorkingArchive must be set before either one.
Imports SharpCompress.Archives

''' <summary>Lists and extracts a RAR archive through SharpCompress.</summary>
Public Class RARWorker
    Public Property ProgramPath As String = ""
    Public Property SourcePath As String = ""
    Public Property WorkingArchive As String = ""
    Public Property FileList As New List(Of String)

    Private ReadOnly Property ArchivePath As String
        Get
            Return SourcePath & "\" & WorkingArchive
        End Get
    End Property

    ''' <summary>Fills FileList with the archive's entry paths.</summary>
    Public Sub ShowFileList()
        FileList.Clear()
        Using archive As IArchive = ArchiveFactory.Open(ArchivePath)
            For Each entry As IArchiveEntry In archive.Entries
                If Not entry.IsDirectory Then FileList.Add(entry.Key)
            Next
        End Using
    End Sub

    ''' <summary>Extracts WorkingArchive into SourcePath, keeping its folders.</summary>
    Public Sub ExtractFiles()
        Using archive As IArchive = ArchiveFactory.Open(ArchivePath)
            For Each entry As IArchiveEntry In archive.Entries
                If entry.IsDirectory Then Continue For
                ' The key is joined to SourcePath with a backslash and then passed through
                ' i68Functions.NativePath, and File.Create overwrites any file already at the
                ' target.
                Dim target As String = i68Functions.NativePath(SourcePath & "\" & entry.Key)
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                Using output As FileStream = File.Create(target)
                    entry.WriteTo(output)
                End Using
            Next
        End Using
    End Sub
End Class
