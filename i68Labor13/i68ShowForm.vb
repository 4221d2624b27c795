''' <summary>
''' The viewer: an Info page (File, Info), a patch's text file (Patch), or the list of files to
''' install (FileList). Pages are shown as plain text, so no browser control is needed.
''' </summary>
Public Class i68ShowForm
    Inherits Form

    Public Enum InfoModes
        File
        Info
        Patch
    End Enum

    Public Property CurrentMode As InfoModes = InfoModes.File
    Public Property CurrentFileName As String = ""
    Public Property FileList As List(Of i68FifaForm.PatchFile)

    Public ReadOnly txtView As New TextBox

    Public Sub New()
        Text = "Info"
        Size = New Size(520, 420)
        StartPosition = FormStartPosition.CenterParent
        txtView.Multiline = True
        txtView.ReadOnly = True
        txtView.ScrollBars = ScrollBars.Both
        txtView.WordWrap = True
        txtView.Dock = DockStyle.Fill
        Controls.Add(txtView)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' A file list takes priority over the file's contents, but the title still comes from
        ' CurrentFileName.
        If FileList IsNot Nothing Then
            Text = IO.Path.GetFileName(CurrentFileName)
            txtView.Lines = FileList.Select(Function(f) f.SourceName).ToArray()
        ElseIf IO.File.Exists(CurrentFileName) Then
            Text = IO.Path.GetFileName(CurrentFileName)
            Dim content As String = IO.File.ReadAllText(CurrentFileName)
            If IO.Path.GetExtension(CurrentFileName).ToLower.StartsWith(".htm") Then
                ' br, closing p, heading and li tags become line breaks first, so lines stay apart
                ' once all other tags are removed. Entities are decoded last, so a decoded "<" is
                ' never taken for a tag.
                content = System.Text.RegularExpressions.Regex.Replace(content, "<(br|/p|/h\d|/li)[^>]*>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                content = System.Text.RegularExpressions.Regex.Replace(content, "<[^>]+>", "")
                content = Net.WebUtility.HtmlDecode(content)
            End If
            ' CRLF is turned into LF first so that existing pairs aren't doubled, then every LF
            ' becomes CRLF, the line break the multiline TextBox shows.
            txtView.Text = content.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf).Trim()
        End If
        ' Puts the caret at the start with no text selected.
        txtView.Select(0, 0)
    End Sub
End Class
