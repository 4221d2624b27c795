''' <summary>What the tests share: the stand-in game and patch, pumping and message boxes.</summary>
Public Module Helpers
    ''' <summary>
    ''' Walks up from the base directory one parent at a time until it reaches a folder that holds
    ''' "stubs". BaseDirectory ends with a separator, and GetDirectoryName of "a/b/" gives "a/b",
    ''' the same folder. Trimming the trailing "/" first is what makes each step climb one level.
    ''' </summary>
    Public ReadOnly Property RepoRoot As String
        Get
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until Directory.Exists(Path.Combine(folder, "stubs"))
                folder = Path.GetDirectoryName(folder.TrimEnd("/"c))
            Loop
            Return folder
        End Get
    End Property

    Public Sub StandIn(ByVal kind As String, ByVal folder As String)
        Dim p As Process = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(RepoRoot, "stubs", "standin.py") & """ " & kind & " """ & folder & """") With {.UseShellExecute = False})
        p.WaitForExit()
    End Sub

    ''' <summary>
    ''' Each call makes a new folder, named with a 32-digit hex Guid, so tests never share a game.
    ''' It also sets the shared GamePath, so every window opened afterwards uses this folder. The
    ''' folders are not deleted afterwards.
    ''' </summary>
    Public Function NewGame() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "game" & Guid.NewGuid.ToString("N"))
        StandIn("game", folder)
        i68GameManager.GamePath = folder
        Return folder
    End Function

    ''' <summary>Lets the window work until the condition holds, at most ten seconds.</summary>
    Public Sub Pump(ByVal condition As Func(Of Boolean))
        ' The condition is tested before each round of events, and the loop then waits 10 ms. On
        ' timeout the loop simply returns, so the caller's asserts must notice the failure. The
        ' last DoEvents handles work posted just as the condition became true.
        Dim limit As Date = Date.Now.AddSeconds(10)
        Do Until condition() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Application.DoEvents()
    End Sub

    Public Sub WaitWork(ByVal form As i68FifaForm)
        ' A form that never started a work thread counts as finished.
        Pump(Function() form.trdWork Is Nothing OrElse Not form.trdWork.IsAlive)
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        ' Returns the first open form of type T, or Nothing when none is open.
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    Public Sub CloseAll()
        ' The open forms are copied into a list first, because disposing a form removes it from
        ' OpenForms while the loop is still running.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Puts a browser on the PATH that logs each address it is given; returns the log.</summary>
    Public Function FakeBrowser() As String
        ' The folder is the same on every call. Its xdg-open script appends its first argument to
        ' the log. PATH is prefixed only when it does not already start with the folder, so
        ' repeated calls do not lengthen it. The old log is deleted, so only this call's addresses
        ' are returned.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "browser")
        Dim log As String = Path.Combine(folder, "opened.log")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & log & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(folder, "xdg-open") & """").WaitForExit()
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(folder) Then
            Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        If File.Exists(log) Then File.Delete(log)
        Return log
    End Function

    ''' <summary>Clicks every entry of a Links menu with the logging browser on the PATH; returns the addresses it was given.</summary>
    Public Function OpenEveryLink(ByVal links As ToolStripMenuItem) As String()
        Dim log As String = FakeBrowser()
        For Each item As ToolStripItem In links.DropDownItems
            item.PerformClick()
        Next
        ' Each click starts a separate script process, so log lines arrive later. The wait lasts
        ' until there is one line per menu entry. If the log was never written, ReadAllLines
        ' throws.
        Pump(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length = links.DropDownItems.Count)
        Return File.ReadAllLines(log)
    End Function

    ''' <summary>Answers every message box while it runs, keeping the texts shown.</summary>
    Public Class MessageCatcher
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        ''' <summary>
        ''' The WinForms timer ticks on the UI thread whenever a message loop runs, including the
        ''' loop of a modal message box. It is enabled on construction, so catching starts as soon
        ''' as the object exists.
        ''' </summary>
        Private WithEvents Timer As New Timer With {.Interval = 50, .Enabled = True}

        Private Sub Tick(sender As Object, e As EventArgs) Handles Timer.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' Message boxes are found by the form type name "MessageBoxForm" and their
                ' non-public "msgbox_text" field. If the WinForms implementation in use lacks that
                ' field, GetField returns Nothing and GetValue throws.
                If f.GetType().Name <> "MessageBoxForm" Then Continue For
                Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Texts.Add(CStr(field.GetValue(f)))
                ' Closing the box answers it, which ends its modal loop so the code that showed it
                ' carries on.
                f.Close()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops catching; Texts stays readable after disposal.
            Timer.Dispose()
        End Sub
    End Class
End Module
