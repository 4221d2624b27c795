' NUnit tests for the galreRen Patcher window, each driven through real clicks on a freshly shown
' form. Clean deletes the settings file and the PatchData and PatchBackup folders beside the test
' program. It then reruns the standin script to write patch files there and creates a new game
' folder, so no test sees another test's files. Start shows the form and pumps once, Install
' clicks btnGo and waits for the work thread, and TearDown disposes every open window. Message
' boxes are answered and recorded by MessageCatcher, and game files are checked under the Game
' subfolder of i68GameManager.GamePath.
Imports galreRen

<TestFixture>
Public Class PatcherTests
    ''' <summary>
    ''' Deleting or emptying this folder is what makes the two start tests end with messages 241 and
    ''' 552.
    ''' </summary>
    Private ReadOnly PatchData As String = Path.Combine(Application.StartupPath, "PatchData")

    <SetUp>
    Public Sub Clean()
        ' The Regenerator settings file is cleared too, so every test starts from default settings
        ' such as English texts, even after the Italian test wrote its choice.
        If File.Exists(RegeneratorTests.SettingsFile) Then File.Delete(RegeneratorTests.SettingsFile)
        For Each folder As String In {PatchData, Path.Combine(Application.StartupPath, "PatchBackup")}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        StandIn("patch", Application.StartupPath)
        NewGame()
    End Sub

    <TearDown>
    Public Sub CloseWindows()
        CloseAll()
    End Sub

    Private Function Start() As Patcher
        Dim form As New Patcher
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Function Install(ByVal form As Patcher) As Patcher
        form.btnGo.PerformClick()
        WaitWork(form)
        ' The extra DoEvents lets messages queued while the work ran be handled before the caller
        ' asserts.
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function GameFile(ByVal rel As String) As String
        Return Path.Combine(i68GameManager.GamePath, "Game", rel)
    End Function

    <Test>
    Public Sub Start_AppliesPatchIniAndListsTheFiles()
        ' The handlers are attached before Show so that any Enabled change made during startup is
        ' seen, and each records whether it ran on a thread other than the test's UI thread.
        Dim form As New Patcher
        Dim uiThread As System.Threading.Thread = System.Threading.Thread.CurrentThread
        Dim changedOffUiThread As Boolean
        ' OrElse keeps the flag true once any change has been seen off the UI thread.
        Dim onChange As EventHandler = Sub() changedOffUiThread = changedOffUiThread OrElse System.Threading.Thread.CurrentThread IsNot uiThread
        AddHandler form.bop2.EnabledChanged, onChange
        AddHandler form.bop3.EnabledChanged, onChange
        AddHandler form.mnuDxPatch.EnabledChanged, onChange
        form.Show()
        Application.DoEvents()
        Assert.That(form.lblPatchName.Text, [Is].EqualTo("Sample Patch"))
        ' Colours are compared through ToArgb because Color equality also compares names, so a
        ' named colour and an ARGB colour with the same value would differ.
        Assert.That(form.lblPatchName.ForeColor.ToArgb, [Is].EqualTo(Color.FromArgb(255, 215, 0).ToArgb))
        Assert.That(form.BackColor.ToArgb, [Is].EqualTo(Color.FromArgb(40, 60, 90).ToArgb))
        Assert.That(File.Exists(Path.Combine(PatchData, "data", "sceneassets", "heads", "head_9_0.rx3")), [Is].True)
        Assert.That({form.bop2.Enabled, form.bop3.Enabled, form.btnPreview.Enabled, form.mnuDxPatch.Enabled}, [Is].EqualTo({True, True, True, True}))
        Assert.That(changedOffUiThread, [Is].False)
    End Sub

    <Test>
    Public Sub Start_WithoutPatchData_Alerts241AndExits()
        Directory.Delete(PatchData, True)
        Using catcher As New MessageCatcher
            Dim form As Patcher = Start()
            ' The form closes itself after the message, so the test pumps until it is disposed,
            ' for at most ten seconds, before checking the single recorded text.
            Pump(Function() form.IsDisposed)
            Assert.That(catcher.Texts, [Is].EqualTo({Sentinel.MessageText(241, "")}))
            Assert.That(form.IsDisposed, [Is].True)
        End Using
    End Sub

    <Test>
    Public Sub Start_WithEmptyPatchData_Shows552AndExits()
        Directory.Delete(PatchData, True)
        Directory.CreateDirectory(PatchData)
        Using catcher As New MessageCatcher
            Dim form As Patcher = Start()
            Pump(Function() form.IsDisposed)
            Assert.That(catcher.Texts, [Is].EqualTo({Sentinel.MessageText(552, "")}))
            Assert.That(form.IsDisposed, [Is].True)
        End Using
    End Sub

    <Test>
    Public Sub Go_WithOverwriteAndLua_ReplacesTheGameFile()
        Dim form As Patcher = Start()
        form.bop3.PerformClick()
        Install(form)
        Assert.That(form.MainLabelText, [Is].EqualTo("Operation succeeded."))
        Assert.That(File.ReadAllText(GameFile("data/ui/script/menu.lua")), [Is].EqualTo("patched data/ui/script/menu.lua"))
        Assert.That(File.Exists(GameFile("data/db/fifa_ng_db.db")), [Is].True)
        Assert.That(form.mnuDxUninstall.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub Go_WithoutOverwriteOrDb_KeepsTheGameFile()
        ' Each click toggles an option; going by the asserts, bop3, bop1 and bop2 together keep
        ' the edited menu.lua, install no database and still install the kit file.
        Dim form As Patcher = Start()
        form.bop3.PerformClick()
        form.bop1.PerformClick()
        form.bop2.PerformClick()
        Install(form)
        Assert.That(File.ReadAllText(GameFile("data/ui/script/menu.lua")), [Is].EqualTo("edited data/ui/script/menu.lua"))
        Assert.That(File.Exists(GameFile("data/db/fifa_ng_db.db")), [Is].False)
        Assert.That(File.Exists(GameFile("data/sceneassets/kit/kit_3_0_0.rx3")), [Is].True)
    End Sub

    <Test>
    Public Sub Go_EaOnly_InstallsOnlyFilesTheIndexesName()
        Dim form As Patcher = Start()
        form.bop0.PerformClick()
        Install(form)
        Assert.That(File.Exists(GameFile("data/ui/imgassets/crest/l2.dds")), [Is].True)
        Assert.That(File.Exists(GameFile("data/sceneassets/kit/kit_3_0_0.rx3")), [Is].False)
    End Sub

    <Test>
    Public Sub Uninstall_AfterGo_RestoresTheGameFolder()
        ' The snapshot is taken before the form is even started, so the comparison covers
        ' everything Go changed and Uninstall must undo.
        Dim before As Dictionary(Of String, String) = Snapshot()
        Dim form As Patcher = Install(Start())
        form.mnuDxUninstall.PerformClick()
        WaitWork(form)
        Assert.That(Snapshot(), [Is].EqualTo(before))
        Assert.That(form.MainLabelText, [Is].EqualTo("Operation succeeded."))
    End Sub

    Private Shared Function Snapshot() As Dictionary(Of String, String)
        ' Each path under Game maps to its text, or to "dir" for folders, with .bh files skipped,
        ' so added, removed and changed entries all make the dictionaries differ.
        Return Directory.GetFileSystemEntries(Path.Combine(i68GameManager.GamePath, "Game"), "*", SearchOption.AllDirectories).
            Where(Function(f) Not f.EndsWith(".bh")).
            ToDictionary(Function(f) f, Function(f) If(File.Exists(f), File.ReadAllText(f), "dir"))
    End Function

    <Test>
    Public Sub Go_WithoutGameFolder_EndsWithTheFailureText()
        ' GamePath is pointed at a GUID-named temp path that is never created, and this happens
        ' before the form is started.
        i68GameManager.GamePath = Path.Combine(Path.GetTempPath(), "missing" & Guid.NewGuid.ToString("N"))
        Dim form As Patcher = Start()
        ' The catcher is made after Start, so only messages shown during the install are counted.
        Using catcher As New MessageCatcher
            Install(form)
            Assert.That(catcher.Texts.Count, [Is].EqualTo(1))
        End Using
        Assert.That(form.MainLabelText, [Is].EqualTo("Operation failed."))
    End Sub

    <Test>
    Public Sub PatchInfo_ShowsPatchTxtElseInfoTxt()
        Dim form As Patcher = Start()
        Assert.That(form.mnuDxPatch.Enabled, [Is].True)
        form.mnuDxPatch.PerformClick()
        Assert.That(OpenForm(Of i68ShowForm)().txtView.Text, Does.StartWith("Sample patch"))
        CloseAll()
        ' Renaming Patch.Txt away leaves Info.Txt as the only text, so the second window must show
        ' it instead.
        File.Move(Path.Combine(PatchData, "Patch.Txt"), Path.Combine(PatchData, "Patch.nfo"))
        File.WriteAllText(Path.Combine(PatchData, "Info.Txt"), "Info text")
        Start().mnuDxPatch.PerformClick()
        Assert.That(OpenForm(Of i68ShowForm)().txtView.Text, [Is].EqualTo("Info text"))
    End Sub

    <Test>
    Public Sub Preview_ListsTheFilesToInstall()
        Dim form As Patcher = Start()
        form.btnPreview.PerformClick()
        Assert.That(OpenForm(Of i68ShowForm)().txtView.Text, Does.Contain("head_9_0.rx3").And.Contain("kit_3_0_0.rx3"))
    End Sub

    <Test>
    Public Sub Languages_ItalianChangesTextsAndIsKeptForTheNextStart()
        Dim form As Patcher = Start()
        form.mnuDxLanguagesIta.PerformClick()
        Assert.That({form.bop0.Text, form.mnuDxExit.Text, form.btnGo.Text}, [Is].EqualTo({"SOLO EA", "Esci", "VAI!"}))
        form.btnExit.PerformClick()
        Pump(Function() form.IsDisposed)
        ' A Regenerator from the alveNix program is started next, to check that the Italian choice
        ' made in the Patcher is read back in its combo text and in its Info2 page.
        Dim again As New alveNix.Regenerator
        again.Show()
        Application.DoEvents()
        Assert.That(again.cbJobs.Items(3), [Is].EqualTo("Rimuove i riferimenti delle sole divise."))
        again.mnuDxInfo.PerformClick()
        Assert.That(OpenForm(Of i68ShowForm)().CurrentFileName, Does.EndWith("Info2.htm"))
        again.mnuDxLanguagesIng.PerformClick()
        Assert.That(again.mnuDxExit.Text, [Is].EqualTo("Exit"))
    End Sub

    <Test>
    Public Sub Links_HandEachAddressToTheBrowser()
        Dim form As Patcher = Start()
        Assert.That(OpenEveryLink(form.mnuDxLinks), [Is].EquivalentTo(Links))
    End Sub

    ''' <summary>
    ''' These are the six addresses both programs' Links menus must hand to the browser, and
    ''' RegeneratorTests compares against this same array.
    ''' </summary>
    Public Shared ReadOnly Links As String() = {"http://www.fifamania.it/", "http://italia.soccergaming.com/forum/index.php?showforum=163", "http://www.fifa-master.com/",
        "http://www.fifasoccer.ru/en", "http://www.rsssf.com/nersssf.html", "http://www.soccergaming.com/forums/forumdisplay.php?f=239"}
End Class
