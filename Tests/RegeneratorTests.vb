' NUnit tests for the alveNix Regenerator window, each starting from a deleted settings file and a
' new game folder from NewGame. Start shows the form and pumps once. RunJob toggles the chosen bop
' buttons by name, picks a job in cbJobs, clicks btnGo and waits for the work thread. Results are
' read from the .bh files under the Game folder through Records, and from the form's label, status
' and control texts. Tests that rename or edit PrgData files, or change the command line or PATH,
' put them back in a Finally block.
Imports alveNix

<TestFixture>
Public Class RegeneratorTests
    ''' <summary>
    ''' These are the expected BackColor values of a selected and an unselected bop button, compared
    ''' with their alpha of 200 included.
    ''' </summary>
    Private ReadOnly Checked As Color = Color.FromArgb(200, 10, 150, 70)
    Private ReadOnly Unchecked As Color = Color.FromArgb(200, 190, 10, 40)

    Public Shared ReadOnly Property SettingsFile As String
        Get
            ' The settings file is an INI in a lanvinorFIFA13 folder under the user's documents,
            ' named after Application.ProductName; PatcherTests deletes the same file.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "lanvinorFIFA13", Application.ProductName & ".ini")
        End Get
    End Property

    <SetUp>
    Public Sub Clean()
        If File.Exists(SettingsFile) Then File.Delete(SettingsFile)
        NewGame()
    End Sub

    <TearDown>
    Public Sub CloseWindows()
        CloseAll()
    End Sub

    Private Function Start() As Regenerator
        Dim form As New Regenerator
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function Records(ByVal index As String) As Integer
        Dim data As Byte() = File.ReadAllBytes(Path.Combine(i68GameManager.GamePath, "Game", index))
        ' Bytes 6 and 7 of the index are read as a big-endian 16-bit count: for example, bytes 0
        ' and 5 give 5, and bytes 1 and 2 give 1 × 256 + 2 = 258.
        Return (CInt(data(6)) << 8) Or data(7)
    End Function

    Private Function RunJob(ByVal job As Integer, ParamArray selected As Integer()) As Regenerator
        Dim form As Regenerator = Start()
        For Each i As Integer In selected
            ' The button is found by its name, bop followed by the number, anywhere in the control
            ' tree, and each click toggles that archive's selection.
            CType(form.Controls.Find("bop" & i, True)(0), Button).PerformClick()
        Next
        form.cbJobs.SelectedIndex = job
        form.btnGo.PerformClick()
        WaitWork(form)
        Return form
    End Function

    <Test>
    Public Sub Start_SetsButtonsFromSettingsAndFillsTheCombo()
        ' Only Big0 and Big1 are written, so every other button keeps its default state.
        File.WriteAllText(SettingsFile, "[Settings]" & vbLf & "Big0=True" & vbLf & "Big1=False" & vbLf)
        Dim form As Regenerator = Start()
        Assert.That(form.bop0.BackColor, [Is].EqualTo(Checked))
        Assert.That(form.bop1.BackColor, [Is].EqualTo(Unchecked))
        Assert.That(form.cbJobs.Items.Count, [Is].EqualTo(8))
        Assert.That(form.cbJobs.Items(3), [Is].EqualTo("Removes references for kits related files only."))
    End Sub

    <Test>
    Public Sub Toggle_IsSavedOnExitAndReadBack()
        Dim form As Regenerator = Start()
        ' Per the asserts, the toggle takes effect at once, is saved on exit and is read again by
        ' the next Regenerator.
        form.bop12.PerformClick()
        Assert.That(form.isBHSelected(12), [Is].True)
        Assert.That(form.bop12.BackColor, [Is].EqualTo(Checked))
        form.btnExit.PerformClick()
        Pump(Function() form.IsDisposed)
        Assert.That(form.IsDisposed, [Is].True)
        Dim again As Regenerator = Start()
        Assert.That(again.isBHSelected(12), [Is].True)
        Assert.That(again.bop12.BackColor, [Is].EqualTo(Checked))
    End Sub

    <Test>
    Public Sub ChoosingAJob_SetsTheTwoFlags()
        Dim form As Regenerator = Start()
        ' Per the asserts, job 1 only rebuilds, job 5 only removes references and job 0 does both.
        form.cbJobs.SelectedIndex = 1
        Assert.That({form.needBHRegeneration, form.needBHReferencesRemoval}, [Is].EqualTo({True, False}))
        form.cbJobs.SelectedIndex = 5
        Assert.That({form.needBHRegeneration, form.needBHReferencesRemoval}, [Is].EqualTo({False, True}))
        form.cbJobs.SelectedIndex = 0
        Assert.That({form.needBHRegeneration, form.needBHReferencesRemoval}, [Is].EqualTo({True, True}))
    End Sub

    <Test>
    Public Sub Go_Job0_RebuildsThenRemovesLooseFilesOnlyInSelectedArchives()
        ' This test runs job 0 on archive 0 only. Job 1 on the same reset index leaves 6 records,
        ' while job 0 here leaves 1. data1.bh must stay byte-identical because bop1 is never
        ' clicked.
        File.Delete(Path.Combine(i68GameManager.GamePath, "Game", "data", "misc", "names.txt"))
        File.WriteAllBytes(Path.Combine(i68GameManager.GamePath, "Game", "data0.bh"), {66, 72, 86, 67, 0, 0, 0, 0})
        Dim data1 As Byte() = File.ReadAllBytes(Path.Combine(i68GameManager.GamePath, "Game", "data1.bh"))
        Dim form As Regenerator = RunJob(0, 0)
        Assert.That(form.MainLabelText, [Is].EqualTo("Operation succeeded."))
        Assert.That(Records("data0.bh"), [Is].EqualTo(1))
        Assert.That(File.ReadAllBytes(Path.Combine(i68GameManager.GamePath, "Game", "data1.bh")), [Is].EqualTo(data1))
    End Sub

    <Test>
    Public Sub Go_Job1_RebuildsOnly()
        File.WriteAllBytes(Path.Combine(i68GameManager.GamePath, "Game", "data0.bh"), {66, 72, 86, 67, 0, 0, 0, 0})
        Dim form As Regenerator = RunJob(1, 0)
        Assert.That(Records("data0.bh"), [Is].EqualTo(6))
        Dim time As String = form.bbBar.Text
        ' After the work has finished, moving StartProcess back an hour and clicking btnFlag must
        ' leave the bbBar text unchanged.
        form.StartProcess = form.StartProcess.AddHours(-1)
        form.btnFlag.PerformClick()
        Assert.That(form.bbBar.Text, [Is].EqualTo(time))
    End Sub

    <Test>
    Public Sub Go_KitsJob_RemovesOnlyKitReferences()
        ' Job 3 on archives 0 and 1 is checked per file: 5 records must remain in data0.bh and 1
        ' in data1.bh.
        RunJob(3, 0, 1)
        Assert.That(Records("data0.bh"), [Is].EqualTo(5))
        Assert.That(Records("data1.bh"), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub Go_OnABrokenArchive_EndsWithTheFailureText()
        ' data0.big is overwritten with plain text so reading it fails, yet the form must still
        ' reach IsFinished.
        File.WriteAllText(Path.Combine(i68GameManager.GamePath, "Game", "data0.big"), "not an archive")
        Dim form As Regenerator = RunJob(1, 0)
        Assert.That(form.MainLabelText, [Is].EqualTo("Operation failed."))
        Assert.That(form.CurrentStatus, [Is].EqualTo(i68FifaForm.FormStatusModes.IsFinished))
    End Sub

    Private Shared Sub SetCommandLine(ParamArray args As String())
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        ' This reaches the alveNix My.MyProject Application object through reflection and replaces
        ' its InternalCommandLine, so the next Regenerator started sees these arguments.
        Dim app As Object = GetType(Regenerator).Assembly.GetType("alveNix.My.MyProject").GetProperty("Application", flags).GetValue(Nothing)
        app.GetType().GetProperty("InternalCommandLine", flags).SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(args))
    End Sub

    <Test>
    Public Sub CommandLineR_SelectsAllArchivesAndRemovesReferencesAtStart()
        SetCommandLine("\r")
        ' The Finally resets the arguments to none even if Start throws, so later tests start
        ' without them.
        Try
            Start()
        Finally
            SetCommandLine()
        End Try
        ' With the \r argument the work happens during Start itself, with no click, so the three
        ' counts are checked right after.
        Assert.That(Records("data0.bh"), [Is].EqualTo(0))
        Assert.That(Records("data1.bh"), [Is].EqualTo(1))
        Assert.That(Records("patch.bh"), [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub SetGameFolder_RefusesAFolderWithoutTheGame()
        Dim form As Regenerator = Start()
        ' The temp folder holds no game, so CheckGameVersion must show exactly one message and
        ' reset GamePath.
        i68GameManager.GamePath = Path.GetTempPath()
        Using catcher As New MessageCatcher
            form.CheckGameVersion()
            Assert.That(catcher.Texts.Count, [Is].EqualTo(1))
        End Using
        Assert.That(i68GameManager.GamePath, [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub ExitMenu_ClosesTheWindow()
        Dim form As Regenerator = Start()
        form.mnuDxExit.PerformClick()
        Pump(Function() form.IsDisposed)
        Assert.That(form.IsDisposed, [Is].True)
    End Sub

    ''' <summary>
    ''' PrgData beside the alveNix executable holds the Info and Lang files that the tests below
    ''' rename or edit.
    ''' </summary>
    Private ReadOnly PrgData As String = Path.Combine(Path.GetDirectoryName(GetType(Regenerator).Assembly.Location), "PrgData")

    <Test>
    Public Sub Links_HandEachAddressToTheBrowserAndWithoutOneSaySo()
        Dim form As Regenerator = Start()
        Assert.That(OpenEveryLink(form.mnuDxLinks), [Is].EquivalentTo(PatcherTests.Links))
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' With PATH set to PrgData alone, no browser script is expected to be found, so the click
        ' must show message 401 with the address; the Finally restores PATH.
        Environment.SetEnvironmentVariable("PATH", PrgData)
        Try
            Using catcher As New MessageCatcher
                form.mnuDxLinksRSSSF.PerformClick()
                Pump(Function() catcher.Texts.Count > 0)
                Assert.That(catcher.Texts, [Is].EqualTo({Sentinel.MessageText(401, "http://www.rsssf.com/nersssf.html")}))
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Sub

    <Test>
    Public Sub Info_FallsBackToInfo1AndWithNeitherOpensNothing()
        Dim form As Regenerator = Start()
        form.mnuDxLanguagesIta.PerformClick()
        Try
            ' Each .htm file is renamed with an .away suffix, and the Finally renames back only
            ' those still away, so a failed assert leaves PrgData as it was.
            File.Move(Path.Combine(PrgData, "Info2.htm"), Path.Combine(PrgData, "Info2.htm.away"))
            form.mnuDxInfo.PerformClick()
            Assert.That(OpenForm(Of i68ShowForm)().CurrentFileName, Does.EndWith("Info1.htm"))
            OpenForm(Of i68ShowForm)().Dispose()
            File.Move(Path.Combine(PrgData, "Info1.htm"), Path.Combine(PrgData, "Info1.htm.away"))
            form.mnuDxInfo.PerformClick()
            ' DoEvents gives a window the chance to appear before the check that, with neither
            ' Info file present, none did.
            Application.DoEvents()
            Assert.That(OpenForm(Of i68ShowForm)(), [Is].Null)
        Finally
            For Each name As String In {"Info1.htm", "Info2.htm"}
                If File.Exists(Path.Combine(PrgData, name & ".away")) Then File.Move(Path.Combine(PrgData, name & ".away"), Path.Combine(PrgData, name))
            Next
        End Try
    End Sub

    <Test>
    Public Sub Languages_AKeyMissingFromTheFileFallsBackToEnglish()
        Dim italian As String = Path.Combine(PrgData, "Lang2.ini")
        Dim text As String = File.ReadAllText(italian)
        ' The Exit line is removed from Lang2.ini so its Italian text is missing, while the key
        ' for btnGo remains.
        File.WriteAllText(italian, text.Replace("Exit=Esci" & vbLf, ""))
        Try
            Dim form As Regenerator = Start()
            form.mnuDxLanguagesIta.PerformClick()
            Assert.That({form.mnuDxExit.Text, form.btnGo.Text}, [Is].EqualTo({"Exit", "VAI!"}))
        Finally
            File.WriteAllText(italian, text)
        End Try
    End Sub

    <Test>
    Public Sub FlagButton_StepsThroughTheThreeLanguages()
        Dim form As Regenerator = Start()
        Dim seen As New List(Of String)
        ' Starting from English, three clicks cycle through Italian and Polish and back to
        ' English, each step checked by the language name and the btnGo text.
        For i As Integer = 1 To 3
            form.btnFlag.PerformClick()
            seen.Add(form.CurrentLanguage.ToString & " " & form.btnGo.Text)
        Next
        Assert.That(seen, [Is].EqualTo({"Italian VAI!", "Polish START", "English GO!"}))
    End Sub
End Class
