' Drives the main window of an index-regeneration tool: thirteen toggle buttons choose archives, a
' job combo chooses the work, and the Go button runs that work on a separate thread. The
' isBHSelected array (indices 0 to 12) is shared by the toggle buttons, the settings-file keys and
' the command-line path, so all three must keep the same index order. CurrentJob is turned into
' two flags, needBHRegeneration and needBHReferencesRemoval, which EseguiOperazioni reads to run
' regeneration first and reference removal second. On a language change the combo, the menu texts
' and the tooltips are refilled from LanguageReader, with English text used whenever a key reads
' empty.
Imports i68Labor13
Imports i68Labor13.i68FifaForm.ApplicationFiles
Imports i68Labor13.i68FifaForm.ApplicationFolders
Imports System
Imports System.IO
Imports System.Threading
Imports i68Labor13.INIFile
Imports i68Labor13.i68GameManager.GameVersions

''' <summary>
''' Fills in the hooks of the shared compact form (InitializeSystem, ReadIniFile, WriteIniFile,
''' SetCompatibility) and handles its GoButtonClick, CurrentJobChanged and
''' ApplicationLanguageChanged events.
''' </summary>
Public Class Regenerator
    Inherits i68FifaCompactForm
#Region "Clausole"
    ''' <summary>
    ''' Semi-transparent green (alpha 200) marks a selected archive button, and colorUnchecked is
    ''' the matching red for an unselected one. The click handlers and ImpostaComandiOpzione both
    ''' apply these two colours.
    ''' </summary>
    Private colorChecked As Color = Color.FromArgb(200, 10, 150, 70)
    Private colorUnchecked As Color = Color.FromArgb(200, 190, 10, 40)
    ''' <summary>
    ''' One tooltip instance for the whole form. ImpostaToolTips reconfigures it and sets its texts
    ''' again on every language change.
    ''' </summary>
    Private Tipper As New ToolTip
#End Region
#Region "Costruttori"
    Public Sub New()
        MyBase.New()
        ' ImpostaLayout resizes and moves controls that the designer code creates and configures,
        ' so it must run after InitializeComponent, and its values override the designer's.
        Me.InitializeComponent()
        Me.ImpostaLayout()
    End Sub
#End Region
#Region "Inizializzazione"
    Public Overrides Sub InitializeSystem()
        ' The base setup runs first, so the selections loaded from the settings file are in place
        ' before the command line is checked.
        MyBase.InitializeSystem()
        '
        If My.Application.CommandLineArgs.Count > 0 Then
            ' In Visual Basic "\r" is a literal backslash followed by r, not a control character,
            ' so the first argument must be exactly that text in any letter case.
            If My.Application.CommandLineArgs(0).ToLower = "\r" Then
                Dim sel As Integer
                ' Selects all thirteen archives, indices 0 to 12, whatever the settings file held.
                For sel = 0 To 12
                    Me.isBHSelected(sel) = True
                Next
                ' Only the removal flag is set here, so regeneration also runs only if
                ' needBHRegeneration already holds True at this point.
                Me.needBHReferencesRemoval = True
                ' Runs the whole job synchronously on the calling thread, before the combo and the
                ' button colours below are set up.
                Me.EseguiOperazioni()
            End If
        End If
        '
        Me.ImpostaComboOpzioni()
        Me.ImpostaComandiOpzione()
        '
        End Sub
    Public Overrides Function ReadIniFile() As Boolean
        MyBase.ReadIniFile()
        '
        Dim iniReader As New INIFile
        ' The settings path is built as My Documents, then a folder named with the game version
        ' text, then the product name with ".ini". SetCompatibility therefore decides which folder
        ' is read, and WriteIniFile builds the same path.
        iniReader.FileName = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\lanvinor" & Manager.GameVersionFor.ToString & "\" & Application.ProductName & ".ini"
        '
        Try
            With iniReader
                .SectionName = "Settings"
                '
                .KeyName = "Big0"
                ' Key-to-index mapping: Big0 to Big7 fill 0 to 7, BigX fills 8, 2dHeads 9, Cards
                ' 10, EAPatches 11 and Other 12. This must match WriteIniFile and the bop0 to
                ' bop12 handlers.
                Me.isBHSelected(0) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big1"
                Me.isBHSelected(1) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big2"
                Me.isBHSelected(2) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big3"
                Me.isBHSelected(3) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big4"
                Me.isBHSelected(4) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big5"
                Me.isBHSelected(5) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big6"
                Me.isBHSelected(6) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Big7"
                Me.isBHSelected(7) = Convert.ToBoolean(.ReadKey)
                .KeyName = "BigX"
                Me.isBHSelected(8) = Convert.ToBoolean(.ReadKey)
                .KeyName = "2dHeads"
                Me.isBHSelected(9) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Cards"
                Me.isBHSelected(10) = Convert.ToBoolean(.ReadKey)
                .KeyName = "EAPatches"
                Me.isBHSelected(11) = Convert.ToBoolean(.ReadKey)
                .KeyName = "Other"
                Me.isBHSelected(12) = Convert.ToBoolean(.ReadKey)
                '
            End With
        Catch
            ' If any key fails to convert, the indices before it already hold their new values and
            ' the ones after it keep their old values.
            Return False
        End Try
        Return True
        '
    End Function
    Public Overrides Sub SetCompatibility()
        ' Pins the manager to a single game version and marks the match as strict. The version's
        ' text also ends up in the settings path.
        Manager.GameVersionFor = FIFA13
        Manager.IsGameVersionStrict = True
        '
        End Sub
    ''' <summary>
    ''' Declared without a return type, so the function returns Object, here a boxed Boolean.
    ''' </summary>
    Public Overrides Function WriteIniFile()
        MyBase.WriteIniFile()
        Dim iniWriter As New INIFile
        iniWriter.FileName = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\lanvinor" & Manager.GameVersionFor.ToString & "\" & Application.ProductName & ".ini"
        '
        Try
            With iniWriter
                .SectionName = "Settings"
                '
                .KeyName = "Big0"
                ' Boolean.ToString writes "True" or "False", which Convert.ToBoolean in
                ' ReadIniFile parses back.
                .WriteKey(Me.isBHSelected(0).ToString)
                .KeyName = "Big1"
                .WriteKey(Me.isBHSelected(1).ToString)
                .KeyName = "Big2"
                .WriteKey(Me.isBHSelected(2).ToString)
                .KeyName = "Big3"
                .WriteKey(Me.isBHSelected(3).ToString)
                .KeyName = "Big4"
                .WriteKey(Me.isBHSelected(4).ToString)
                .KeyName = "Big5"
                .WriteKey(Me.isBHSelected(5).ToString)
                .KeyName = "Big6"
                .WriteKey(Me.isBHSelected(6).ToString)
                .KeyName = "Big7"
                .WriteKey(Me.isBHSelected(7).ToString)
                .KeyName = "BigX"
                .WriteKey(Me.isBHSelected(8).ToString)
                .KeyName = "2dHeads"
                .WriteKey(Me.isBHSelected(9).ToString)
                .KeyName = "Cards"
                .WriteKey(Me.isBHSelected(10).ToString)
                .KeyName = "EAPatches"
                .WriteKey(Me.isBHSelected(11).ToString)
                .KeyName = "Other"
                .WriteKey(Me.isBHSelected(12).ToString)
                '
            End With
        Catch
            Return False
        End Try
        Return True
        '
    End Function
#End Region
#Region "Gestione eventi"
#Region "Eventi Form"
    Private Sub Regenerator_ApplicationLanguageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ApplicationLanguageChanged
        ' Tooltips, menu texts and combo items are all read from the newly selected language
        ' section.
        Me.ImpostaToolTips()
        Me.ImpostaMenuContestuale()
        Me.ImpostaComboOpzioni()
        End Sub
    Private Sub Regenerator_CurrentJobChanged(sender As Object, e As System.EventArgs) Handles MyBase.CurrentJobChanged
        ' Combo order defines the job numbers. Job 0 regenerates and removes references, job 1
        ' only regenerates, and jobs 2 to 7 (the clean entries) only remove references; for
        ' example, job 4 sets regeneration False and removal True.
        Select Case Me.CurrentJob
            Case 0
                Me.needBHRegeneration = True
                Me.needBHReferencesRemoval = True
            Case 1
                Me.needBHRegeneration = True
                Me.needBHReferencesRemoval = False
            Case Else
                Me.needBHRegeneration = False
                Me.needBHReferencesRemoval = True
        End Select
        ' Refreshes the base form's controls after both flags are set.
        Me.SetControls()
    End Sub
    Private Sub Regenerator_GoButtonClick(sender As Object, e As EventArgs) Handles MyBase.GoButtonClick
        ' The work runs off the UI thread so the window stays responsive. EseguiOperazioni reports
        ' back through CurrentStatus and MainLabelText.
        Me.trdWork = New Thread(AddressOf EseguiOperazioni)
        ' A foreground thread keeps the process alive until the job returns, even if the window
        ' closes first.
        Me.trdWork.IsBackground = False
        Me.trdWork.Start()
    End Sub
    Private Sub Regenerator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#End Region
#Region "Eventi contorno"
    Private Sub bop0_Click(sender As System.Object, e As System.EventArgs) Handles bop0.Click
        ' Flips this archive's flag and recolours its button. Each of the thirteen handlers below
        ' does the same for its own index.
        isBHSelected(0) = Not isBHSelected(0)
        '
        If isBHSelected(0) = True Then
            bop0.BackColor = colorChecked
        Else
            bop0.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop1_Click(sender As System.Object, e As System.EventArgs) Handles bop1.Click
        isBHSelected(1) = Not isBHSelected(1)
        '
        If isBHSelected(1) = True Then
            bop1.BackColor = colorChecked
        Else
            bop1.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop2_Click(sender As System.Object, e As System.EventArgs) Handles bop2.Click
        isBHSelected(2) = Not isBHSelected(2)
        '
        If isBHSelected(2) = True Then
            bop2.BackColor = colorChecked
        Else
            bop2.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop3_Click(sender As System.Object, e As System.EventArgs) Handles bop3.Click
        isBHSelected(3) = Not isBHSelected(3)
        '
        If isBHSelected(3) = True Then
            bop3.BackColor = colorChecked
        Else
            bop3.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop4_Click(sender As System.Object, e As System.EventArgs) Handles bop4.Click
        isBHSelected(4) = Not isBHSelected(4)
        '
        If isBHSelected(4) = True Then
            bop4.BackColor = colorChecked
        Else
            bop4.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop5_Click(sender As System.Object, e As System.EventArgs) Handles bop5.Click
        isBHSelected(5) = Not isBHSelected(5)
        '
        If isBHSelected(5) = True Then
            bop5.BackColor = colorChecked
        Else
            bop5.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop6_Click(sender As System.Object, e As System.EventArgs) Handles bop6.Click
        isBHSelected(6) = Not isBHSelected(6)
        '
        If isBHSelected(6) = True Then
            bop6.BackColor = colorChecked
        Else
            bop6.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop7_Click(sender As System.Object, e As System.EventArgs) Handles bop7.Click
        isBHSelected(7) = Not isBHSelected(7)
        '
        If isBHSelected(7) = True Then
            bop7.BackColor = colorChecked
        Else
            bop7.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop8_Click(sender As System.Object, e As System.EventArgs) Handles bop8.Click
        isBHSelected(8) = Not isBHSelected(8)
        '
        If isBHSelected(8) = True Then
            bop8.BackColor = colorChecked
        Else
            bop8.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop9_Click(sender As System.Object, e As System.EventArgs) Handles bop9.Click
        isBHSelected(9) = Not isBHSelected(9)
        '
        If isBHSelected(9) = True Then
            bop9.BackColor = colorChecked
        Else
            bop9.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop10_Click(sender As System.Object, e As System.EventArgs) Handles bop10.Click
        isBHSelected(10) = Not isBHSelected(10)
        '
        If isBHSelected(10) = True Then
            bop10.BackColor = colorChecked
        Else
            bop10.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop11_Click(sender As System.Object, e As System.EventArgs) Handles bop11.Click
        isBHSelected(11) = Not isBHSelected(11)
        '
        If isBHSelected(11) = True Then
            bop11.BackColor = colorChecked
        Else
            bop11.BackColor = colorUnchecked
        End If
        '
    End Sub
    Private Sub bop12_Click(sender As System.Object, e As System.EventArgs) Handles bop12.Click
        isBHSelected(12) = Not isBHSelected(12)
        '
        If isBHSelected(12) = True Then
            bop12.BackColor = colorChecked
        Else
            bop12.BackColor = colorUnchecked
        End If
        '
    End Sub
#End Region
#Region "Menu Contestuale"
    Private Sub mnuDxExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDxExit.Click
        ' Exit goes ahead only when the base form reports that closing is allowed. ExitApplication
        ' then runs on its own foreground thread.
        If Me.CanCloseProgram = True Then
            Dim Thrd As New Thread(AddressOf Me.ExitApplication)
            Thrd.IsBackground = False
            Thrd.Start()
        End If
    End Sub
    Private Sub mnuDxInfo_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxInfo.Click
        ' The viewer form is created before the checks, so it is built even when no info file
        ' exists.
        Dim fInfo As New i68ShowForm
        fInfo.CurrentMode = i68ShowForm.InfoModes.File
        ' The info file name uses the numeric value of the current language; for example, a
        ' language value of 2 looks for Info2.htm. If that file is missing it falls back to
        ' Info1.htm, and if neither exists nothing is shown.
        If File.Exists(Manager.ResourcesPath & "\Info" & CInt(Me.CurrentLanguage) & ".htm") Then
            fInfo.CurrentFileName = Manager.ResourcesPath & "\Info" & CInt(Me.CurrentLanguage) & ".htm"
        ElseIf File.Exists(Manager.ResourcesPath & "\Info1.htm") Then
            fInfo.CurrentFileName = Manager.ResourcesPath & "\Info1.htm"
        Else
            Exit Sub
        End If
        fInfo.Show(Me)
    End Sub
#End Region
#Region "Menu Lingue"
    Private Sub mnuDxLanguagesIng_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLanguagesIng.Click
        ' Setting the language and then calling UpdateLanguageIO is the sequence the three
        ' language entries share.
        Me.CurrentLanguage = i68FifaForm.ApplicationLanguages.English
        Me.UpdateLanguageIO()
    End Sub
    Private Sub mnuDxLanguagesIta_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLanguagesIta.Click
        Me.CurrentLanguage = i68FifaForm.ApplicationLanguages.Italian
        Me.UpdateLanguageIO()
    End Sub
    Private Sub mnuDxLanguagesPol_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLanguagesPol.Click
        Me.CurrentLanguage = i68FifaForm.ApplicationLanguages.Polish
        Me.UpdateLanguageIO()
    End Sub
#End Region
#Region "Menu Web Links"
    Private Sub mnuDxLinksFifamania_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLinksFifamania.Click
        ' Each link entry only hands a fixed address to the shared helper that opens it.
        i68Functions.ShowWebPage("http://www.fifamania.it/")
    End Sub
    Private Sub mnuDxLinksFManiaForum_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLinksFManiaForum.Click
        i68Functions.ShowWebPage("http://italia.soccergaming.com/forum/index.php?showforum=163")
    End Sub
    Private Sub mnuDxLinksFifaMaster_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLinksFifaMaster.Click
        i68Functions.ShowWebPage("http://www.fifa-master.com/")
    End Sub
    Private Sub mnuDxLinksFifasoccer_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLinksFifasoccer.Click
        i68Functions.ShowWebPage("http://www.fifasoccer.ru/en")
    End Sub
    Private Sub mnuDxLinksRSSSF_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLinksRSSSF.Click
        i68Functions.ShowWebPage("http://www.rsssf.com/nersssf.html")
    End Sub
    Private Sub mnuDxLinksSGForum_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxLinksSGForum.Click
        i68Functions.ShowWebPage("http://www.soccergaming.com/forums/forumdisplay.php?f=239")
    End Sub
#End Region
#Region "Eventi Menu Opzioni"
    Private Sub mnuDxSearchPath_Click(sender As System.Object, e As System.EventArgs) Handles mnuDxGameFolder.Click
        ' Continues only when a folder was chosen. The version is checked before OpenApplication
        ' is started on a foreground thread.
        If Me.SearchGamePath = True Then
            Me.CheckGameVersion()
            Dim Thrd As New Thread(AddressOf Me.OpenApplication)
            Thrd.IsBackground = False
            Thrd.Start()
        End If
    End Sub
#End Region
#End Region
#Region "Metodi Pubblici Thread"
    Public Sub EseguiOperazioni()
        Dim succeededText As String
        Dim failedText As String
        With LanguageReader
            .SectionName = "MainWords"
            ' Success message
            .KeyName = "OperationSucceeded"
            succeededText = .ReadKey
            ' An empty key falls back to the English success text; failedText does the same for
            ' the failure text.
            If succeededText = "" Then succeededText = "Operation succeeded."
            '
            ' and Fail message
            .KeyName = "OperationFailed"
            failedText = .ReadKey
            If failedText = "" Then failedText = "Operation failed."
        End With
        ' Actual job
        StartProcess = Date.Now
        ' StartProcess is stamped before either step. Regeneration always comes before reference
        ' removal when both flags are set.
        If needBHRegeneration = True Then
            Me.RegenerateIndexes()
        End If
        ' Any interruption flagged by the time regeneration returns skips reference removal
        ' entirely.
        If isWorkInterrupted = False Then
            If needBHReferencesRemoval = True Then
                Me.DeleteReferences()
            End If
        End If
        ' Finished message
        If isWorkInterrupted = False Then
            ' Both outcomes end in the finished state, and only the label text and isWorkCompleted
            ' tell success from failure.
            isWorkCompleted = True
            Me.CurrentStatus = FormStatusModes.IsFinished
            Me.MainLabelText = succeededText
        Else
            Me.CurrentStatus = FormStatusModes.IsFinished
            Me.MainLabelText = failedText
            ' On failure this also stops in an attached debugger.
            If Debugger.IsAttached Then Debugger.Break()
        End If
        '
        End Sub
#End Region
#Region "Metodi Pubblici Generici"
    Public Sub ImpostaComandiOpzione()
        ' Sets all thirteen button colours from isBHSelected in one pass. Call it after the
        ' selections change outside the click handlers, as after loading settings.
        If isBHSelected(0) = True Then
            bop0.BackColor = colorChecked
        Else
            bop0.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(1) = True Then
            bop1.BackColor = colorChecked
        Else
            bop1.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(2) = True Then
            bop2.BackColor = colorChecked
        Else
            bop2.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(3) = True Then
            bop3.BackColor = colorChecked
        Else
            bop3.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(4) = True Then
            bop4.BackColor = colorChecked
        Else
            bop4.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(5) = True Then
            bop5.BackColor = colorChecked
        Else
            bop5.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(6) = True Then
            bop6.BackColor = colorChecked
        Else
            bop6.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(7) = True Then
            bop7.BackColor = colorChecked
        Else
            bop7.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(8) = True Then
            bop8.BackColor = colorChecked
        Else
            bop8.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(9) = True Then
            bop9.BackColor = colorChecked
        Else
            bop9.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(10) = True Then
            bop10.BackColor = colorChecked
        Else
            bop10.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(11) = True Then
            bop11.BackColor = colorChecked
        Else
            bop11.BackColor = colorUnchecked
        End If
        '
        If isBHSelected(12) = True Then
            bop12.BackColor = colorChecked
        Else
            bop12.BackColor = colorUnchecked
        End If
        '
    End Sub
    Public Sub ImpostaComboOpzioni()
        ' Clearing also drops the selection, which is why SelectedIndex is set again at the end.
        Me.cbJobs.Items.Clear()
        '
        Dim myJob As String = ""
        With LanguageReader
            .SectionName = "ProgramOptions"
            '
            .KeyName = "RegenerationEdit"
            myJob = .ReadKey
            ' Each entry uses the translated text when its key is non-empty, or else the English
            ' fallback. The add order fixes the job numbers 0 to 7 that CurrentJobChanged handles.
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Takes care of edited files stored directly in folders.")
            End If
            '
            .KeyName = "RegenerationNoEdit"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Ignores edited files stored directly in folders.")
            End If
            '
            .KeyName = "CleanGraphicsWork"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Removes references for all edited graphics files.")
            End If
            '
            .KeyName = "CleanKitsWork"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Removes references for kits related files only.")
            End If
            '
            .KeyName = "CleanLogosWork"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Removes references for logos related files only.")
            End If
            '
            .KeyName = "CleanFacesWork"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Removes references for faces related files only.")
            End If
            '
            .KeyName = "CleanFlagsWork"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Removes references for flags related files only.")
            End If
            .KeyName = "CleanLuasWork"
            myJob = .ReadKey
            If myJob <> "" Then
                Me.cbJobs.Items.Add(myJob)
            Else
                Me.cbJobs.Items.Add("Removes references for lua files only.")
            End If
            '
        End With
        ' Restores the current job after the refill. CurrentJob must lie within 0 to 7, the eight
        ' items added, or the combo rejects the index.
        Me.cbJobs.SelectedIndex = Me.CurrentJob
    End Sub
    Public Sub ImpostaLayout()
        Me.SuspendLayout()
        '
        ' Controlli
        Me.KeyPreview = True
        ' Records the language active at construction as the default.
        DefaultLanguage = Me.CurrentLanguage
        '
        Me.Width = 580
        Me.Height = 360
        ' When the form is centred on screen, its Top value is halved to move it up; for example,
        ' a Top of 300 becomes 150.
        If Me.StartPosition = FormStartPosition.CenterScreen Then
            Me.Top = CInt(Me.Top / 2)
        End If
        '
        Me.btnFlag.Size = New Point(65, 32)
        Me.btnFlag.Location = New Point(99, 70)
        '
        Me.btnFifaFS.Size = New Point(65, 32)
        Me.btnFifaFS.Location = New Point(496, 95)
        '
        Me.btnGo.Size = New Point(90, 48)
        Me.btnGo.Location = New Point(19, 286)
        Me.btnExit.Size = New Point(90, 48)
        Me.btnExit.Location = New Point(475, 286)
        '
        Me.lblMain.Location = New Point(15, 114)
        '
        Me.bbBar.Location = New Point(110, 270)
        '
        ' Background Colors
        Me.BackColor = Color.SlateGray
        Me.ForeColor = Color.Gainsboro
        ' Overrides the ObjectsColor set in the designer file.
        ObjectsColor = Color.FromArgb(78, 67, 70)
        Me.btnFifaFS.FlatAppearance.MouseOverBackColor = Color.FromArgb(100, 255, 255, 192)
        Me.btnFifaMaster.FlatAppearance.MouseOverBackColor = Color.FromArgb(100, 255, 255, 255)
        Me.btnRevMod.FlatAppearance.MouseOverBackColor = Color.FromArgb(105, 250, 250, 255)
        '
        Me.ResumeLayout()
        '
    End Sub
    Public Sub ImpostaMenuContestuale()
        ' An empty read of a translated menu text selects its English fallback.
        Dim translatedText As String = ""
        With LanguageReader
            .SectionName = "ContextMenu"
            '
            .KeyName = "Exit"
            translatedText = .ReadKey
            If translatedText <> "" Then Me.mnuDxExit.Text = translatedText Else Me.mnuDxExit.Text = "Exit"
            '
            .KeyName = "WorkingFolder"
            translatedText = .ReadKey
            ' The fallback text replaces the designer's "Set Main Game Folder" caption whenever
            ' the key is empty.
            If translatedText <> "" Then Me.mnuDxGameFolder.Text = translatedText Else Me.mnuDxGameFolder.Text = "Set Working Folder"
            '
            .KeyName = "Info"
            translatedText = .ReadKey
            If translatedText <> "" Then Me.mnuDxInfo.Text = translatedText Else Me.mnuDxInfo.Text = "Info"
            '
            .KeyName = "Languages"
            translatedText = .ReadKey
            If translatedText <> "" Then Me.mnuDxLanguages.Text = translatedText Else Me.mnuDxLanguages.Text = "Languages"
            '
            .KeyName = "Links"
            translatedText = .ReadKey
            If translatedText <> "" Then Me.mnuDxLinks.Text = translatedText Else Me.mnuDxLinks.Text = "Links"
            '
        End With
        '
    End Sub
    Public Sub ImpostaToolTips()
        ' Delays are in milliseconds: 1 second before showing, 1 second between tips, and 10
        ' seconds visible.
        Tipper.InitialDelay = 1000
        Tipper.ReshowDelay = 1000
        Tipper.AutoPopDelay = 10000
        Tipper.ShowAlways = True
        Tipper.UseAnimation = True
        Tipper.UseFading = True
        Tipper.IsBalloon = False
        ' Hands the same tooltip to the base form for its own controls before this form adds its
        ' texts.
        Me.SetMainToolTips(Tipper)
        '
        Dim translatedText As String = ""
        With LanguageReader
            .SectionName = "ToolTips"
            ' Main
            .KeyName = "Main"
            translatedText = .ReadKey
            ' Sets the form's tooltip and then the job combo's, each with an English fallback when
            ' its key reads empty.
            If translatedText <> "" Then Tipper.SetToolTip(Me, translatedText) Else Tipper.SetToolTip(Me, "Click on right mouse button for features and info's.")
            '
            ' List
            .KeyName = "JobsCb"
            translatedText = .ReadKey
            If translatedText <> "" Then Tipper.SetToolTip(Me.cbJobs, translatedText) Else Tipper.SetToolTip(Me.cbJobs, "Selects current regeneration options.")
            '
        End With
        '
    End Sub
#End Region
End Class
