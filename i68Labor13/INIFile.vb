''' <summary>
''' Reads and writes one key of a plain INI file. A missing file, section or key reads as "".
''' </summary>
Public Class INIFile
    Public Property FileName As String = ""
    Public Property SectionName As String = ""
    Public Property KeyName As String = ""

    ''' <summary>
    ''' Lines are scanned in order. A header turns inSection on only when its name matches
    ''' SectionName, ignoring case and surrounding spaces. The first matching key in that section
    ''' wins: for example, " Exit = Esci " under [settings] gives Esci for the key exit.
    ''' </summary>
    Public Function ReadKey() As String
        If Not File.Exists(FileName) Then Return ""
        Dim inSection As Boolean = False
        For Each line As String In File.ReadAllLines(FileName)
            Dim text As String = line.Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                inSection = String.Equals(text.Substring(1, text.Length - 2).Trim(), SectionName, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso text.Contains("=") Then
                ' Splitting at the first '=' lets a value hold further '=' signs.
                Dim pos As Integer = text.IndexOf("="c)
                If String.Equals(text.Substring(0, pos).Trim(), KeyName, StringComparison.OrdinalIgnoreCase) Then
                    Return text.Substring(pos + 1).Trim()
                End If
            End If
        Next
        Return ""
    End Function

    Public Sub WriteKey(ByVal value As String)
        Dim lines As New List(Of String)
        If File.Exists(FileName) Then lines.AddRange(File.ReadAllLines(FileName))
        Dim sectionStart As Integer = -1
        Dim insertAt As Integer = lines.Count
        For i As Integer = 0 To lines.Count - 1
            Dim text As String = lines(i).Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                ' The next header after the wanted section marks where a new key goes: at the end
                ' of that section, just before the following header.
                If sectionStart >= 0 Then insertAt = i : Exit For
                If String.Equals(text.Substring(1, text.Length - 2).Trim(), SectionName, StringComparison.OrdinalIgnoreCase) Then sectionStart = i
            ElseIf sectionStart >= 0 AndAlso text.Contains("=") AndAlso
                String.Equals(text.Substring(0, text.IndexOf("="c)).Trim(), KeyName, StringComparison.OrdinalIgnoreCase) Then
                lines(i) = KeyName & "=" & value
                File.WriteAllLines(FileName, lines)
                Return
            End If
        Next
        ' When the section is not found, its header is appended and the key goes right after it at
        ' the end of the file.
        If sectionStart < 0 Then
            lines.Add("[" & SectionName & "]")
            insertAt = lines.Count
        End If
        lines.Insert(insertAt, KeyName & "=" & value)
        Dim folder As String = Path.GetDirectoryName(FileName)
        ' The folder is created only when FileName has one; the in-place rewrite above skips this
        ' step because its file already exists.
        If folder <> "" Then Directory.CreateDirectory(folder)
        File.WriteAllLines(FileName, lines)
    End Sub
End Class
