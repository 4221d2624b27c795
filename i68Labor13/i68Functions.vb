''' <summary>Helpers shared by the programs.</summary>
Public Class i68Functions
    ''' <summary>Opens the address with the system's browser; says so when none starts.</summary>
    Public Shared Sub ShowWebPage(ByVal url As String)
        Try
            Process.Start(New ProcessStartInfo(url) With {.UseShellExecute = True})
        Catch
            ' Mono cannot start the desktop's opener through the shell: it is called by name.
            Try
                Process.Start(New ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False})
            Catch ex As Exception
                Sentinel.ShowMessage(401, url)
            End Try
        End Try
    End Sub

    ''' <summary>The path with the separators of this system.</summary>
    Friend Shared Function NativePath(ByVal anyPath As String) As String
        Return anyPath.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
    End Function
End Class
