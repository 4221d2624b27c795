' The game's archives and their indexes.
'
' A .big archive: magic "BIGF" or "BIG4" (4 bytes), the archive size (4 bytes, little-endian),
' the file count and the header length (4 bytes each, big-endian), then one entry per file:
' offset and size (4 bytes each, big-endian) and the path, ended by a NUL byte.
'
' The .bh index written here beside each archive (same name, extension .bh):
'   "BHVC"                       4 bytes, magic
'   record count                 4 bytes, big-endian
'   one record per archive entry, sorted by hash, 12 bytes each, big-endian:
'     hash of the entry path     FNV-1 32-bit of the path lower-cased, with "/" separators
'     offset                     the entry's offset in the .big
'     size                       the entry's size in the .big
' An entry whose record is removed from the index is read by the game from its loose file.

''' <summary>The game folder, its version and its archives.</summary>
Public Class i68GameManager
    Public Enum GameVersions
        FIFA13 = 13
    End Enum

    Friend Structure IndexRecord
        Public Hash As UInteger
        Public Offset As UInteger
        Public Size As UInteger
    End Structure

    ''' <summary>The game folder, shared by every window of the program and kept between runs.</summary>
    Public Shared Property GamePath As String = ""

    Public Property GameVersionFor As GameVersions = GameVersions.FIFA13
    Public Property IsGameVersionStrict As Boolean = False
    ''' <summary>The program's PrgData folder.</summary>
    Public Property ResourcesPath As String = Application.StartupPath & "\PrgData"

    ''' <summary>The file that keeps the game folder, as the game's installer leaves it.</summary>
    Public ReadOnly Property GameSettingsFile As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\lanvinor" & GameVersionFor.ToString & "\Game.ini"
        End Get
    End Property

    Friend Function GameSettings() As INIFile
        Return New INIFile With {.FileName = GameSettingsFile, .SectionName = "Game", .KeyName = "Path"}
    End Function

    ''' <summary>Whether the folder holds the game version in GameVersionFor.</summary>
    Public Function HoldsGameVersion(ByVal folder As String) As Boolean
        Return File.Exists(folder & "\Game\" & GameVersionFor.ToString.ToLower & ".exe")
    End Function

    Public Sub ShowAlertMessage(ByVal code As Integer, ByVal text As String)
        Sentinel.Show(code, text, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Rebuilds the .bh at path from the .big of the same name; False when that fails.</summary>
    Public Function RegenerateIndexFile(ByVal indexPath As String) As Boolean
        Try
            Dim records As New List(Of IndexRecord)
            For Each entry As KeyValuePair(Of String, IndexRecord) In ReadArchive(Path.ChangeExtension(indexPath, ".big"))
                records.Add(entry.Value)
            Next
            WriteIndex(indexPath, records)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The entries of a .big archive: path and index record.</summary>
    Friend Shared Function ReadArchive(ByVal bigPath As String) As List(Of KeyValuePair(Of String, IndexRecord))
        Dim result As New List(Of KeyValuePair(Of String, IndexRecord))
        Using reader As New BinaryReader(File.OpenRead(bigPath))
            Dim magic As String = System.Text.Encoding.ASCII.GetString(reader.ReadBytes(4))
            If magic <> "BIGF" AndAlso magic <> "BIG4" Then Throw New InvalidDataException(bigPath)
            reader.ReadUInt32()
            Dim count As UInteger = ReadBigEndian(reader)
            ReadBigEndian(reader)
            For i As UInteger = 1 To count
                Dim rec As New IndexRecord With {.Offset = ReadBigEndian(reader), .Size = ReadBigEndian(reader)}
                Dim name As New List(Of Byte)
                Dim b As Byte = reader.ReadByte()
                Do While b <> 0
                    name.Add(b)
                    b = reader.ReadByte()
                Loop
                Dim entryPath As String = System.Text.Encoding.ASCII.GetString(name.ToArray()).Replace("\"c, "/"c)
                rec.Hash = HashName(entryPath)
                result.Add(New KeyValuePair(Of String, IndexRecord)(entryPath, rec))
            Next
        End Using
        Return result
    End Function

    Friend Shared Function ReadIndex(ByVal indexPath As String) As List(Of IndexRecord)
        Dim result As New List(Of IndexRecord)
        Using reader As New BinaryReader(File.OpenRead(indexPath))
            If System.Text.Encoding.ASCII.GetString(reader.ReadBytes(4)) <> "BHVC" Then Throw New InvalidDataException(indexPath)
            Dim count As UInteger = ReadBigEndian(reader)
            For i As UInteger = 1 To count
                result.Add(New IndexRecord With {.Hash = ReadBigEndian(reader), .Offset = ReadBigEndian(reader), .Size = ReadBigEndian(reader)})
            Next
        End Using
        Return result
    End Function

    Friend Shared Sub WriteIndex(ByVal indexPath As String, ByVal records As List(Of IndexRecord))
        Dim sorted As List(Of IndexRecord) = records.OrderBy(Function(r) r.Hash).ToList()
        Using writer As New BinaryWriter(File.Create(indexPath))
            writer.Write(System.Text.Encoding.ASCII.GetBytes("BHVC"))
            WriteBigEndian(writer, CUInt(sorted.Count))
            For Each rec As IndexRecord In sorted
                WriteBigEndian(writer, rec.Hash)
                WriteBigEndian(writer, rec.Offset)
                WriteBigEndian(writer, rec.Size)
            Next
        End Using
    End Sub

    Friend Shared Function HashName(ByVal entryPath As String) As UInteger
        Dim hash As ULong = 2166136261UL
        For Each b As Byte In System.Text.Encoding.ASCII.GetBytes(entryPath.Replace("\"c, "/"c).ToLowerInvariant())
            hash = (hash * 16777619UL) And &HFFFFFFFFUL
            hash = hash Xor b
        Next
        Return CUInt(hash)
    End Function

    Private Shared Function ReadBigEndian(ByVal reader As BinaryReader) As UInteger
        Dim b() As Byte = reader.ReadBytes(4)
        If b.Length < 4 Then Throw New EndOfStreamException()
        Return (CUInt(b(0)) << 24) Or (CUInt(b(1)) << 16) Or (CUInt(b(2)) << 8) Or b(3)
    End Function

    Private Shared Sub WriteBigEndian(ByVal writer As BinaryWriter, ByVal value As UInteger)
        writer.Write(New Byte() {CByte(value >> 24), CByte((value >> 16) And &HFF), CByte((value >> 8) And &HFF), CByte(value And &HFF)})
    End Sub
End Class
