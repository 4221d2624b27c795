' Builds the shared program window and runs its archive and patch work. The constructor places the
' controls, and OnLoad runs the start hooks in their fixed order. GO sets the status to Working,
' which disables the controls, and then raises GoButtonClick for a derived form to start the work.
' The index, install and uninstall methods report through ShowProgress and the status and label
' setters, which send screen updates to the UI thread; each catches its exceptions, sets
' isWorkInterrupted and logs the message. Patch work needs CheckFiles first, which sets the root
' that relative names hang on, then InstallFiles, which stores the list UpdateDBFile reads; every
' copy is written to an install record that UninstallFiles replays backwards.
Imports System.Threading

''' <summary>
''' The base window of the programs: GO and EXIT, the language flag, the status and message
''' labels, the work bar and the job combo, with the game folder, the archives and the patch's
''' files that the programs work on.
''' Load order: SetCompatibility, the game folder, ReadIniFile, the language, InitializeSystem.
''' </summary>
Public Class i68FifaForm
    Inherits Form

#Region " Types "
    Public NotInheritable Class ApplicationFiles
    End Class

    Public NotInheritable Class ApplicationFolders
    End Class

    ''' <summary>The number is the one of the language file and of Info&lt;n&gt;.htm.</summary>
    Public Enum ApplicationLanguages
        English = 1
        ''' <summary>
        ''' Each short name is an alias with the same value as the full name, so CInt of either
        ''' gives the same language file number.
        ''' </summary>
        Eng = 1
        Italian = 2
        Ita = 2
        Polish = 3
        Pol = 3
    End Enum

    Public Enum FormStatusModes
        StandBy
        Working
        IsFinished
        ''' <summary>
        ''' HasFinished has the same value as IsFinished, so setting either one records the work
        ''' time in CurrentStatus.
        ''' </summary>
        HasFinished = IsFinished
    End Enum

    ''' <summary>A file of a patch: where it lies, and the archive it came from.</summary>
    Public Class PatchFile
        Public Property SourceName As String = ""
        Public Property FileInfo As FileInfo
        Public Property PackFileName As String = ""

        Public ReadOnly Property FileName As String
            Get
                ' The source name is turned into native separators before the last segment is
                ' taken, so a backslash path also works on systems that use "/":
                ' "data\kits\k1.rx3" gives "k1.rx3".
                Return Path.GetFileName(i68Functions.NativePath(SourceName))
            End Get
        End Property
    End Class
#End Region

#Region " Controls "
    Public WithEvents btnGo As New i68BevelButton
    Public WithEvents btnExit As New i68BevelButton
    Public WithEvents btnFlag As New Button
    Public WithEvents btnFifaFS As New Button
    Public WithEvents btnFifaMaster As New Button
    Public WithEvents btnRevMod As New Button
    Public WithEvents lblStatus As New i68Label
    Public WithEvents lblMain As New i68Label
    Public WithEvents bbBar As New i68ProgressBar
    Public WithEvents cbJobs As New ComboBox
    Public GameFolderDialog As New FolderBrowserDialog
#End Region

#Region " State "
    Public Event ApplicationLanguageChanged As EventHandler
    Public Event CurrentJobChanged As EventHandler
    Public Event GoButtonClick As EventHandler

    Public Manager As New i68GameManager
    Public LanguageReader As New INIFile
    Public trdWork As Thread
    Public StartProcess As Date = Date.Now

    ''' <summary>
    ''' A VB array declared with upper bound 12 has 13 slots, indexes 0 to 12, one for each
    ''' ArchiveNames row.
    ''' </summary>
    Public isBHSelected(12) As Boolean
    Public needBHRegeneration As Boolean = True
    Public needBHReferencesRemoval As Boolean = True
    Public isWorkInterrupted As Boolean
    Public isWorkCompleted As Boolean

    ''' <summary>
    ''' Switches for InstallFiles and CopyIntoGame: EA ONLY copies only the files that some .bh
    ''' index in Game names, OVERWRITE lets existing game files be replaced, and ALLOW LUA lets .lua
    ''' and .rmc files through.
    ''' </summary>
    Public canOnlyEAFiles As Boolean = False
    Public canOverwriteFiles As Boolean = True
    Public canModifyDB As Boolean = True
    Public canModifyLUA As Boolean = False
    Public RequiresDatabase As Boolean

    Public CurrentLanguage As ApplicationLanguages = ApplicationLanguages.English
    Public DefaultLanguage As ApplicationLanguages = ApplicationLanguages.English

    Private _currentJob As Integer
    Private _status As FormStatusModes = FormStatusModes.StandBy
    Private _workTime As TimeSpan
    Private _mainText As String = ""
    Private _hasIniFile As Boolean
    ''' <summary>
    ''' With the default of 2, the flag button alternates between English and Italian; a derived
    ''' form must raise it to reach Polish.
    ''' </summary>
    Private _languagesCount As Integer = 2
    Private _objectsColor As Color = Color.DimGray
    ''' <summary>
    ''' Set only while OnLoad runs; an exit asked for in that time is held in closeAfterLoad and
    ''' carried out once loading ends.
    ''' </summary>
    Private isLoading As Boolean
    Private isExiting As Boolean
    Private closeAfterLoad As Boolean
    ''' <summary>
    ''' Holds the folder in use before the last dialog choice, so CheckGameVersion can restore it
    ''' when the new folder is refused.
    ''' </summary>
    Private previousGamePath As String = ""
    ''' <summary>
    ''' Set by CheckFiles and read by RelativeName, so the install methods depend on CheckFiles
    ''' having run first.
    ''' </summary>
    Private patchRoot As String = ""
    ''' <summary>
    ''' Filled by InstallFiles and read later by UpdateDBFile; before any InstallFiles call it is
    ''' empty, and UpdateDBFile then copies nothing.
    ''' </summary>
    Private installList As New List(Of PatchFile)
    Private ReadOnly baseTips As New ToolTip
#End Region

    ''' <summary>The archives that each archive button (index 0 to 12) names, under Game.</summary>
    Friend Shared ReadOnly ArchiveNames As String()() = {
        New String() {"data0.big"}, New String() {"data1.big"}, New String() {"data2.big"},
        New String() {"data3.big"}, New String() {"data4.big"}, New String() {"data5.big"},
        New String() {"data6.big"}, New String() {"data7.big"}, New String() {"datax.big"},
        New String() {"2dheads.big"}, New String() {"cards.big"}, New String() {"patch.big"},
        New String() {"other.big"}}

    ''' <summary>
    ''' Which archive entries each job clears from the indexes when their file stands loose:
    ''' 2 graphics files, 3 kits, 4 logos, 5 faces, 6 flags, 7 lua files; any other job all.
    ''' </summary>
    Friend Shared Function IsReferenceForJob(ByVal job As Integer, ByVal entryPath As String) As Boolean
        ' The path is lower-cased so that every test below ignores case, e.g.
        ' "Data/Kits/KIT_1.rx3" matches job 3 through "kit" and job 2 through ".rx3".
        Dim p As String = entryPath.ToLowerInvariant()
        Dim ext As String = Path.GetExtension(p)
        Select Case job
            Case 2 : Return {".rx3", ".dds", ".fsh", ".png", ".bmp", ".jpg", ".tga"}.Contains(ext)
            Case 3 : Return p.Contains("kit")
            Case 4 : Return p.Contains("crest") OrElse p.Contains("logo")
            Case 5 : Return p.Contains("head") OrElse p.Contains("face")
            Case 6 : Return p.Contains("flag")
            Case 7 : Return ext = ".lua"
            ' Jobs 0 and 1, and any number not listed, accept every entry, so DeleteReferences
            ' then removes every record whose loose file exists.
            Case Else : Return True
        End Select
    End Function

    Public Sub New()
        Sentinel.IsClosing = False
        ' GetType gives the runtime type, so a form derived in another assembly takes PrgData
        ' beside that assembly and not beside this one.
        Manager.ResourcesPath = Path.GetDirectoryName(Me.GetType().Assembly.Location) & "\PrgData"
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        ClientSize = New Size(580, 360)
        btnGo.SetBounds(19, 286, 90, 48)
        btnGo.Text = "GO!"
        btnExit.SetBounds(475, 286, 90, 48)
        btnExit.Text = "EXIT"
        For Each b As i68BevelButton In {btnGo, btnExit}
            b.ForeColor = Color.White
            b.Font = New Font("Verdana", 12, FontStyle.Bold)
        Next
        For Each b As Button In {btnFlag, btnFifaFS, btnFifaMaster, btnRevMod}
            b.FlatStyle = FlatStyle.Flat
            b.BackgroundImageLayout = ImageLayout.Stretch
        Next
        btnFlag.SetBounds(99, 70, 65, 32)
        btnFifaFS.SetBounds(494, 95, 65, 32)
        btnFifaMaster.SetBounds(490, 131, 71, 70)
        btnRevMod.SetBounds(490, 205, 71, 70)
        lblStatus.SetBounds(16, 146, 300, 23)
        lblStatus.BackColor = Color.Transparent
        lblMain.SetBounds(15, 114, 460, 30)
        lblMain.BackColor = Color.Transparent
        lblMain.AutoSize = True
        bbBar.SetBounds(110, 286, 360, 48)
        cbJobs.DropDownStyle = ComboBoxStyle.DropDownList
        cbJobs.SetBounds(186, 180, 380, 24)
        ' The order here is the order that OnShown restores as the front-to-back order.
        Controls.AddRange(New Control() {btnGo, btnExit, btnFlag, btnFifaFS, btnFifaMaster, btnRevMod, lblStatus, lblMain, bbBar, cbJobs})
    End Sub

#Region " Designer properties "
    Public Property HasFifaMasterButton As Boolean
        Get
            Return btnFifaMaster.Visible
        End Get
        Set(value As Boolean)
            btnFifaMaster.Visible = value
        End Set
    End Property

    Public Property HasRevModButton As Boolean
        Get
            Return btnRevMod.Visible
        End Get
        Set(value As Boolean)
            btnRevMod.Visible = value
        End Set
    End Property

    Public Property HasJobSelector As Boolean
        Get
            Return cbJobs.Visible
        End Get
        Set(value As Boolean)
            cbJobs.Visible = value
        End Set
    End Property

    ''' <summary>Whether the settings file is read at start and written on exit.</summary>
    Public Property HasIniFile As Boolean
        Get
            Return _hasIniFile
        End Get
        Set(value As Boolean)
            _hasIniFile = value
        End Set
    End Property

    ''' <summary>How many languages the flag button steps through.</summary>
    Public Property LanguagesCount As Integer
        Get
            Return _languagesCount
        End Get
        Set(value As Integer)
            ' The value is clamped to at least 1 because the flag button computes modulo this
            ' count; a zero would raise a division error there.
            _languagesCount = Math.Max(1, value)
        End Set
    End Property

    Public Property ObjectsColor As Color
        Get
            Return _objectsColor
        End Get
        Set(value As Color)
            _objectsColor = value
            For Each b As i68BevelButton In {btnGo, btnExit}
                b.BackColor = value
                b.BorderColor = value
            Next
            ' The same colour is given to both buttons' faces and borders, the bar's box and the
            ' combo, so all the objects change together.
            bbBar.BoxColor = value
            cbJobs.BackColor = value
            cbJobs.ForeColor = Color.White
        End Set
    End Property
#End Region

#Region " Status "
    Public Property CurrentJob As Integer
        Get
            Return _currentJob
        End Get
        Set(value As Integer)
            _currentJob = value
            ' The event is raised on every assignment, even when the job number has not changed.
            RaiseEvent CurrentJobChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property CurrentStatus As FormStatusModes
        Get
            Return _status
        End Get
        Set(value As FormStatusModes)
            _status = value
            ' The elapsed time is measured from StartProcess, e.g. a start 1 h 2 min 3 s earlier
            ' shows "01:02:03" on the bar.
            If value = FormStatusModes.IsFinished Then _workTime = Date.Now - StartProcess
            ' The setter can be called from the work thread, so the screen update is passed to
            ' OnUiThread.
            OnUiThread(AddressOf ShowStatus)
        End Set
    End Property

    Public Property MainLabelText As String
        Get
            Return _mainText
        End Get
        Set(value As String)
            _mainText = value
            ' The lambda reads the field when it runs and not when it is posted, so when two sets
            ' come in quick succession the label shows the newer text.
            OnUiThread(Sub() lblMain.Text = _mainText)
        End Set
    End Property

    Public ReadOnly Property CanCloseProgram As Boolean
        Get
            ' Closing is blocked only while the status is Working and a work thread is still
            ' running; Working without a live thread does not block it.
            Return Not (_status = FormStatusModes.Working AndAlso trdWork IsNot Nothing AndAlso trdWork.IsAlive)
        End Get
    End Property

    Private Sub OnUiThread(ByVal work As MethodInvoker)
        If InvokeRequired Then
            ' From another thread, the update is posted asynchronously and only while the window
            ' handle exists; before the handle exists or after disposal, it is dropped.
            If IsHandleCreated AndAlso Not IsDisposed Then BeginInvoke(work)
        Else
            work()
        End If
    End Sub

    ''' <summary>
    ''' Each status sets its localized text and the bar, then SetControls applies the enabled state
    ''' that goes with it.
    ''' </summary>
    Private Sub ShowStatus()
        Select Case _status
            Case FormStatusModes.Working
                lblStatus.Text = Word("MainWords", "StatusWorking", "Working...")
                bbBar.Value = 0
                bbBar.Text = ""
            Case FormStatusModes.IsFinished
                lblStatus.Text = Word("MainWords", "StatusFinished", "Finished")
                bbBar.Value = bbBar.Maximum
                bbBar.Text = _workTime.ToString("hh\:mm\:ss")
            Case Else
                lblStatus.Text = Word("MainWords", "StatusReady", "Ready")
                bbBar.Value = 0
                bbBar.Text = ""
        End Select
        SetControls()
    End Sub

    Private Sub ShowProgress(ByVal done As Integer, ByVal total As Integer)
        OnUiThread(Sub()
                       ' The maximum is kept at least 1 so an empty job still has a valid range;
                       ' e.g. done 3 of total 12 fills a quarter of the bar.
                       bbBar.Maximum = Math.Max(total, 1)
                       bbBar.Value = done
                   End Sub)
    End Sub

    Public Overridable Sub SetControls()
        ' Everything except Working counts as idle, so GO, EXIT and the job combo are enabled in
        ' StandBy and after the work ends.
        Dim idle As Boolean = _status <> FormStatusModes.Working
        btnGo.Enabled = idle
        btnExit.Enabled = idle
        cbJobs.Enabled = idle
    End Sub
#End Region

#Region " Start and exit "
    ''' <summary>
    ''' Empty hook that OnLoad calls first, before the game folder and the settings are read.
    ''' </summary>
    Public Overridable Sub SetCompatibility()
    End Sub

    Public Overridable Sub InitializeSystem()
        ' Assigning the current value again runs the setter, which paints the status, the bar and
        ' the enabled controls for the starting state.
        CurrentStatus = _status
    End Sub

    Private ReadOnly Property SettingsFile As String
        Get
            ' The file sits in a per-game folder under the user's documents and is named after the
            ' product, e.g. version FIFA13 gives a folder whose name ends in "FIFA13", holding
            ' "<ProductName>.ini".
            Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\lanvinor" & Manager.GameVersionFor.ToString & "\" & Application.ProductName & ".ini"
        End Get
    End Property

    ''' <summary>Reads the language kept from the last run.</summary>
    Public Overridable Function ReadIniFile() As Boolean
        Dim ini As New INIFile With {.FileName = SettingsFile, .SectionName = "Main", .KeyName = "Language"}
        Dim saved As String = ini.ReadKey()
        ' With no stored value the current language stays as it is, and False is returned.
        If saved = "" Then Return False
        ' CInt throws on text that is not a number, and the number is cast to the enum without
        ' checking its range.
        CurrentLanguage = CType(CInt(saved), ApplicationLanguages)
        Return True
    End Function

    ''' <summary>Keeps the language for the next run.</summary>
    Public Overridable Function WriteIniFile() As Object
        Dim ini As New INIFile With {.FileName = SettingsFile, .SectionName = "Main", .KeyName = "Language"}
        ini.WriteKey(CInt(CurrentLanguage).ToString)
        Return True
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        isLoading = True
        SetCompatibility()
        ' The game path is shared by all windows, so it is read from the game's settings only
        ' while still empty; a second window keeps the folder already chosen.
        If i68GameManager.GamePath = "" Then i68GameManager.GamePath = Manager.GameSettings().ReadKey()
        If HasIniFile Then ReadIniFile()
        UpdateLanguageIO()
        InitializeSystem()
        MyBase.OnLoad(e)
        isLoading = False
        ' Close is posted to run after OnLoad returns, because ExitApplication, when called during
        ' loading, only sets closeAfterLoad.
        If closeAfterLoad Then BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub

    ''' <summary>Shows the controls front to back as Controls orders them, as Mono's first showing may not.</summary>
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        ' The array is taken before the loop because BringToFront reorders Controls while it is
        ' being walked; bringing them forward from last to first leaves the first control on top.
        For Each c As Control In Controls.Cast(Of Control).Reverse().ToArray()
            c.BringToFront()
        Next
        MyBase.OnShown(e)
    End Sub

    ''' <summary>Ends the program; from a work thread, that thread ends here too.</summary>
    Public Sub ExitApplication()
        ' isExiting is set before closing so that OnFormClosing does not cancel the close while
        ' work is still marked as running.
        isExiting = True
        Sentinel.IsClosing = True
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(AddressOf CloseWhenLoaded))
            ' The posted close runs on the UI thread, while the calling work thread is aborted so
            ' it does not go on after the exit.
            Thread.CurrentThread.Abort()
        Else
            CloseWhenLoaded()
        End If
    End Sub

    Private Sub CloseWhenLoaded()
        If isLoading Then closeAfterLoad = True Else Close()
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' A close the user asks for during running work is cancelled; an exit that ExitApplication
        ' started passes through.
        If Not isExiting AndAlso Not CanCloseProgram Then
            e.Cancel = True
            Return
        End If
        isExiting = True
        Sentinel.IsClosing = True
        ' The language is saved here, so it is written on every close path, whether the close came
        ' from EXIT or from the window itself.
        If HasIniFile Then WriteIniFile()
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' EXIT and the menu entry both use the same rule as closing the window, so they do nothing
        ' while work runs.
        If CanCloseProgram Then ExitApplication()
    End Sub

    Protected Sub mnuDxExit_Click(sender As Object, e As EventArgs)
        If CanCloseProgram Then ExitApplication()
    End Sub

    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        ' A second click during work is ignored, and both result flags are cleared before the new
        ' run.
        If _status = FormStatusModes.Working Then Return
        isWorkInterrupted = False
        isWorkCompleted = False
        ' The status is set before the event, so the controls are already disabled and handlers
        ' see Working.
        CurrentStatus = FormStatusModes.Working
        RaiseEvent GoButtonClick(Me, EventArgs.Empty)
    End Sub

    Private Sub cbJobs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbJobs.SelectedIndexChanged
        ' When the selection is cleared, SelectedIndex is -1; that value is skipped, so CurrentJob
        ' keeps the last real job.
        If cbJobs.SelectedIndex >= 0 Then CurrentJob = cbJobs.SelectedIndex
    End Sub
#End Region

#Region " Languages "
    Private Function Word(ByVal section As String, ByVal key As String, ByVal fallback As String) As String
        ' A fresh reader is made for each lookup, reusing only the file name that
        ' UpdateDBFile-independent UpdateLanguageIO set on LanguageReader.
        Dim reader As New INIFile With {.FileName = LanguageReader.FileName, .SectionName = section, .KeyName = key}
        Dim text As String = reader.ReadKey()
        ' An empty result from the file falls back to the English text given by the caller, so a
        ' missing key still shows a label.
        If text = "" Then Return fallback
        Return text
    End Function

    ''' <summary>Loads the language file of CurrentLanguage and sets the window's texts.</summary>
    Public Sub UpdateLanguageIO()
        ' The file number is the enum value, e.g. Italian gives Lang2.ini under ResourcesPath.
        LanguageReader.FileName = Manager.ResourcesPath & "\Lang" & CInt(CurrentLanguage) & ".ini"
        btnGo.Text = Word("Controls", "GoButton", "GO!")
        btnExit.Text = Word("Controls", "ExitButton", "EXIT")
        ' Whichever alias name ToString picks, its first three letters are the same, e.g. English
        ' or Eng both give "ENG".
        btnFlag.Text = Word("Controls", "FlagButton", CurrentLanguage.ToString.Substring(0, 3).ToUpper)
        SetMainToolTips(baseTips)
        ' The status label is rewritten so that it also appears in the new language.
        ShowStatus()
        RaiseEvent ApplicationLanguageChanged(Me, EventArgs.Empty)
    End Sub

    Public Sub SetMainToolTips(ByVal tips As ToolTip)
        tips.SetToolTip(btnGo, Word("ToolTips", "GoButton", "Starts the work."))
        tips.SetToolTip(btnExit, Word("ToolTips", "ExitButton", "Closes the program."))
        tips.SetToolTip(btnFlag, Word("ToolTips", "FlagButton", "Changes the language."))
    End Sub

    Private Sub btnFlag_Click(sender As Object, e As EventArgs) Handles btnFlag.Click
        ' The value steps from 1 to LanguagesCount and wraps; with a count of 2: 1 Mod 2 + 1 = 2,
        ' then 2 Mod 2 + 1 = 1.
        CurrentLanguage = CType(CInt(CurrentLanguage) Mod LanguagesCount + 1, ApplicationLanguages)
        UpdateLanguageIO()
    End Sub

    Public Sub ShowWebPage(ByVal url As String)
        i68Functions.ShowWebPage(url)
    End Sub
#End Region

#Region " Game folder "
    ''' <summary>Asks for the game folder; True when one was chosen.</summary>
    Public Function SearchGamePath() As Boolean
        GameFolderDialog.SelectedPath = i68GameManager.GamePath
        ' A cancelled dialog or an empty choice leaves both the game path and previousGamePath as
        ' they were.
        If GameFolderDialog.ShowDialog(Me) <> DialogResult.OK OrElse GameFolderDialog.SelectedPath = "" Then Return False
        previousGamePath = i68GameManager.GamePath
        i68GameManager.GamePath = GameFolderDialog.SelectedPath
        Return True
    End Function

    ''' <summary>Keeps the chosen folder, unless the pinned version is strict and not there.</summary>
    Public Sub CheckGameVersion()
        ' Only a strict version check can refuse a folder; when it is not strict, any chosen
        ' folder is saved, even one without the game's exe.
        If Manager.IsGameVersionStrict AndAlso Not Manager.HoldsGameVersion(i68GameManager.GamePath) Then
            Manager.ShowAlertMessage(301, i68GameManager.GamePath)
            ' The refused folder is not saved, and the folder in use before the dialog returns.
            i68GameManager.GamePath = previousGamePath
        Else
            Manager.GameSettings().WriteKey(i68GameManager.GamePath)
        End If
    End Sub

    ''' <summary>Makes the window ready to work again, on the current game folder.</summary>
    Public Sub OpenApplication()
        isWorkInterrupted = False
        isWorkCompleted = False
        MainLabelText = i68GameManager.GamePath
        CurrentStatus = FormStatusModes.StandBy
    End Sub

    Protected Sub mnuDxSearchPath_Click(sender As Object, e As EventArgs)
        If SearchGamePath() Then
            CheckGameVersion()
            ' The setters called by OpenApplication pass their updates to the UI thread; as a
            ' foreground thread, it keeps the process alive until it ends.
            Dim opener As New Thread(AddressOf OpenApplication)
            opener.IsBackground = False
            opener.Start()
        End If
    End Sub

    Private ReadOnly Property GameFolder As String
        Get
            Return i68Functions.NativePath(i68GameManager.GamePath & "\Game")
        End Get
    End Property

    ''' <summary>The existing archives of the selected buttons; fails when there is no Game folder.</summary>
    Private Function SelectedArchives() As List(Of String)
        ' A missing Game folder throws, and the calling work method turns that into
        ' isWorkInterrupted and a log line.
        If Not Directory.Exists(GameFolder) Then Throw New DirectoryNotFoundException(GameFolder)
        Dim result As New List(Of String)
        For i As Integer = 0 To 12
            If Not isBHSelected(i) Then Continue For
            For Each name As String In ArchiveNames(i)
                Dim archive As String = Path.Combine(GameFolder, name)
                ' An archive that is selected but absent is skipped without notice, so the list
                ' may be shorter than the number of selected buttons.
                If File.Exists(archive) Then result.Add(archive)
            Next
        Next
        Return result
    End Function

    ''' <summary>Rebuilds the .bh index of every archive that a selected button names.</summary>
    Public Sub RegenerateIndexes()
        Try
            Dim archives As List(Of String) = SelectedArchives()
            For i As Integer = 0 To archives.Count - 1
                ' The index sits beside its archive with the same name, e.g. data3.big gives
                ' data3.bh; a failed rebuild stops the loop, and the indexes before it stay
                ' rebuilt.
                If Not Manager.RegenerateIndexFile(Path.ChangeExtension(archives(i), ".bh")) Then
                    Throw New InvalidDataException(archives(i))
                End If
                ShowProgress(i + 1, archives.Count)
            Next
        Catch ex As Exception
            isWorkInterrupted = True
            WriteLogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes from the selected archives' indexes the records whose file stands loose under
    ''' the Game folder, as far as CurrentJob takes in (IsReferenceForJob).
    ''' </summary>
    Public Sub DeleteReferences()
        Try
            Dim archives As List(Of String) = SelectedArchives()
            For i As Integer = 0 To archives.Count - 1
                Dim removed As New HashSet(Of UInteger)
                For Each entry As KeyValuePair(Of String, i68GameManager.IndexRecord) In i68GameManager.ReadArchive(archives(i))
                    ' Entry paths come with "/" separators and are turned into native ones here;
                    ' e.g. for job 6, entry "data/flags/f1.dds" counts only if
                    ' Game/data/flags/f1.dds exists.
                    If IsReferenceForJob(CurrentJob, entry.Key) AndAlso File.Exists(Path.Combine(GameFolder, i68Functions.NativePath(entry.Key))) Then
                        removed.Add(entry.Value.Hash)
                    End If
                Next
                Dim index As String = Path.ChangeExtension(archives(i), ".bh")
                ' A missing index is built from the archive first so it can be trimmed; an
                ' existing index is not rebuilt, so removals from earlier runs stay.
                If Not File.Exists(index) AndAlso Not Manager.RegenerateIndexFile(index) Then Throw New InvalidDataException(index)
                If removed.Count > 0 Then
                    Dim records As List(Of i68GameManager.IndexRecord) = i68GameManager.ReadIndex(index)
                    ' Records are matched by hash alone, and WriteIndex sorts what remains by hash
                    ' again.
                    records.RemoveAll(Function(r) removed.Contains(r.Hash))
                    i68GameManager.WriteIndex(index, records)
                End If
                ShowProgress(i + 1, archives.Count)
            Next
        Catch ex As Exception
            isWorkInterrupted = True
            WriteLogLine(ex.Message)
        End Try
    End Sub
#End Region

#Region " Patch files "
    ''' <summary>Adds every file under the folder, sub-folders included.</summary>
    Public Sub CreatePathFilesList(ByVal folder As String, ByVal fileList As List(Of String))
        If Not Directory.Exists(folder) Then Return
        ' Files are appended in ordinal order, so the order is the same on every system; the
        ' caller's list is not cleared first.
        For Each found As String In Directory.GetFiles(folder, "*", SearchOption.AllDirectories).OrderBy(Function(f) f, StringComparer.Ordinal)
            fileList.Add(i68Functions.NativePath(found))
        Next
    End Sub

    ''' <summary>
    ''' Waits for the preliminary scan on trdWork to fill the install list, drops the temporary
    ''' copies of the patch's archives, and marks the work done when this patch is installed.
    ''' </summary>
    Public Sub CheckFiles(ByVal fileList As List(Of PatchFile), ByVal folder As String)
        ' The root is set before the wait, since RelativeName needs it for every later install
        ' call.
        patchRoot = i68Functions.NativePath(folder)
        Do While trdWork IsNot Nothing AndAlso trdWork.IsAlive
            ' Pumping messages while polling every 10 ms keeps the window responding when this
            ' runs on the UI thread.
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        If Directory.Exists(patchRoot) Then
            ' Only the patch root itself is searched; temporary copies in sub-folders stay.
            For Each copy As String In Directory.GetFiles(patchRoot, "temp*.rar")
                File.Delete(copy)
            Next
        End If
        ' The record exists only after CopyIntoGame has written to it, and UninstallFiles deletes
        ' it, so its presence marks this patch as installed.
        If fileList.Count > 0 AndAlso File.Exists(InstallRecord) Then isWorkCompleted = True
    End Sub

    Private ReadOnly Property BackupFolder As String
        Get
            Return i68Functions.NativePath(Application.StartupPath & "\PatchBackup")
        End Get
    End Property

    Private ReadOnly Property InstallRecord As String
        Get
            Return Path.Combine(BackupFolder, "Installed.txt")
        End Get
    End Property

    Private Function RelativeName(ByVal source As String) As String
        Dim full As String = i68Functions.NativePath(source)
        Dim root As String = patchRoot.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' The separator added after the root stops "C:\P" from matching "C:\Patch2\x"; e.g. root
        ' "C:\P" and "C:\P\data\k.rx3" give "data\k.rx3".
        If full.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then Return full.Substring(root.Length)
        ' A file outside the patch root keeps only its name, so it is copied directly under Game.
        Return Path.GetFileName(full)
    End Function

    Private Shared Function IsDatabaseFile(ByVal file As PatchFile) As Boolean
        ' Database files are recognized by the source's extension, case ignored, and only
        ' UpdateDBFile copies them.
        Return {".db", ".dbt", ".dbc"}.Contains(Path.GetExtension(file.SourceName).ToLowerInvariant())
    End Function

    ''' <summary>
    ''' Copies the patch's files to the same relative path under Game, as EA ONLY, OVERWRITE and
    ''' ALLOW LUA say; database files are left to UpdateDBFile.
    ''' </summary>
    Public Sub InstallFiles(ByVal fileList As List(Of PatchFile))
        Try
            If Not Directory.Exists(GameFolder) Then Throw New DirectoryNotFoundException(GameFolder)
            installList = fileList
            Dim indexed As New HashSet(Of UInteger)
            If canOnlyEAFiles Then
                ' Only the .bh files directly in Game are read, and their hashes form the set of
                ' names the game's archives hold.
                For Each index As String In Directory.GetFiles(GameFolder, "*.bh")
                    For Each rec As i68GameManager.IndexRecord In i68GameManager.ReadIndex(index)
                        indexed.Add(rec.Hash)
                    Next
                Next
            End If
            For i As Integer = 0 To fileList.Count - 1
                Dim item As PatchFile = fileList(i)
                Dim ext As String = Path.GetExtension(item.SourceName).ToLowerInvariant()
                If IsDatabaseFile(item) Then Continue For
                If (ext = ".lua" OrElse ext = ".rmc") AndAlso Not canModifyLUA Then Continue For
                Dim rel As String = RelativeName(item.SourceName)
                ' HashName lower-cases and turns "\" into "/", so "Data\Kits\K.rx3" is looked up
                ' as "data/kits/k.rx3", the form the index uses.
                If canOnlyEAFiles AndAlso Not indexed.Contains(i68GameManager.HashName(rel)) Then Continue For
                CopyIntoGame(item, rel)
                ' Skipped files do not move the bar, and the next copied file sets it from its own
                ' position, so the bar can jump.
                ShowProgress(i + 1, fileList.Count)
            Next
        Catch ex As Exception
            isWorkInterrupted = True
            WriteLogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>Copies the patch's database files into the game.</summary>
    Public Sub UpdateDBFile()
        Try
            For Each item As PatchFile In installList.Where(AddressOf IsDatabaseFile)
                CopyIntoGame(item, RelativeName(item.SourceName))
            Next
        Catch ex As Exception
            isWorkInterrupted = True
            WriteLogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies one file into the game, keeping the replaced file and the folders made in the
    ''' install record, so that UninstallFiles can undo it.
    ''' </summary>
    Private Sub CopyIntoGame(ByVal item As PatchFile, ByVal rel As String)
        Dim target As String = Path.Combine(GameFolder, rel)
        Dim recorded As New List(Of String)
        If File.Exists(InstallRecord) Then recorded.AddRange(File.ReadAllLines(InstallRecord))
        ' The "|" after the target stops a shorter path from matching a longer one, e.g. "k.rx3"
        ' against "k.rx3x".
        Dim isRecorded As Boolean = recorded.Any(Function(l) l.StartsWith("F|" & target & "|"))
        Dim lines As New List(Of String)
        Dim backup As String = ""
        If File.Exists(target) Then
            ' Without OVERWRITE, an existing game file is neither copied over nor recorded.
            If Not canOverwriteFiles Then Return
            ' Only the first copy onto a target saves a backup, so the backup stays the game's own
            ' file and never a file from the patch.
            If Not isRecorded Then
                backup = Path.Combine(BackupFolder, "Files", rel)
                Directory.CreateDirectory(Path.GetDirectoryName(backup))
                File.Copy(target, backup, True)
            End If
        Else
            Dim made As New List(Of String)
            Dim folder As String = Path.GetDirectoryName(target)
            Do While Not Directory.Exists(folder)
                ' Inserting at the front while climbing lists the folders outermost first; e.g.
                ' Game\data\kits with neither folder present gives "D|...\data" then
                ' "D|...\data\kits".
                made.Insert(0, "D|" & folder)
                folder = Path.GetDirectoryName(folder)
            Loop
            lines.AddRange(made)
        End If
        ' The file line is "F|target|backup", with an empty backup when the target did not exist,
        ' so uninstall deletes the file without putting anything back.
        If Not isRecorded Then lines.Add("F|" & target & "|" & backup)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.Copy(i68Functions.NativePath(item.SourceName), target, True)
        ' The record lives in the backup folder, which may not exist yet when no backup was made.
        Directory.CreateDirectory(BackupFolder)
        File.AppendAllLines(InstallRecord, lines)
    End Sub

    ''' <summary>Undoes the last GO: removes the installed files and folders, puts back the replaced ones.</summary>
    Public Sub UninstallFiles(ByVal fileList As List(Of PatchFile))
        Try
            If Not File.Exists(InstallRecord) Then Return
            Dim lines As String() = File.ReadAllLines(InstallRecord)
            ' Lines are replayed last to first, so files go before the folders made for them and
            ' inner folders before outer ones.
            For Each line As String In lines.Reverse()
                Dim parts As String() = line.Split("|"c)
                If parts(0) = "F" Then
                    If File.Exists(parts(1)) Then File.Delete(parts(1))
                    If parts(2) <> "" AndAlso File.Exists(parts(2)) Then File.Move(parts(2), parts(1))
                ElseIf parts(0) = "D" AndAlso Directory.Exists(parts(1)) AndAlso Not Directory.EnumerateFileSystemEntries(parts(1)).Any() Then
                    Directory.Delete(parts(1))
                End If
            Next
            ' After the replay the whole backup folder, record included, is removed; an exception
            ' before this point leaves both in place.
            Directory.Delete(BackupFolder, True)
            isWorkCompleted = False
        Catch ex As Exception
            isWorkInterrupted = True
            WriteLogLine(ex.Message)
        End Try
    End Sub

    ''' <summary>Adds a line to the program's log file, beside the program.</summary>
    Public Sub WriteLogLine(ByVal line As String)
        Try
            ' The timestamp uses a fixed format, so the lines sort by time whatever the system's
            ' culture.
            File.AppendAllText(i68Functions.NativePath(Application.StartupPath & "\" & Application.ProductName & ".log"),
                               Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & line & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>Loads an image and lets its file go at once.</summary>
    Public Function LoadAndFreeImage(ByVal imagePath As String) As Image
        ' The bytes are read into memory first, so the file is closed before the image is decoded.
        Using stream As New MemoryStream(File.ReadAllBytes(i68Functions.NativePath(imagePath)))
            Using loaded As Image = Image.FromStream(stream)
                ' Image.FromStream needs its stream for as long as the image lives, so a new
                ' Bitmap copy is returned and both can be disposed.
                Return New Bitmap(loaded)
            End Using
        End Using
    End Function

    ''' <summary>Reads a colour text of Patch.ini: "R,G,B", "A,R,G,B", "#RRGGBB" or a colour name.</summary>
    Public Function ConvertStringtoRGBColor(ByVal colorText As String) As Color
        ' Commas and semicolons both split, e.g. "255,0,0" gives red and "128;255;0;0" the same
        ' red at alpha 128; a "#RRGGBB" text has no separators and reaches the hex branch.
        Dim parts As String() = colorText.Split(New Char() {","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' CInt throws on a part that is not a number, and FromArgb throws when a part is outside 0
        ' to 255.
        If parts.Length = 3 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
        If parts.Length = 4 Then Return Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)), CInt(parts(3)))
        If colorText.Trim().StartsWith("#") Then Return ColorTranslator.FromHtml(colorText.Trim())
        Dim named As Color = Color.FromName(colorText.Trim())
        ' An unknown name gives a colour that is not a known colour, so it is reported as a
        ' FormatException instead of being returned.
        If Not named.IsKnownColor Then Throw New FormatException(colorText)
        Return named
    End Function
#End Region
End Class
