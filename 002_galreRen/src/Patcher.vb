' Drives a patch installer window. On startup a background thread scans the PatchData folder
' beside the executable, unpacks .rar archives, and sorts the files it finds into PatchFileList.
' While it scans, it enables the database and script option buttons as matching files appear.
' ImpostaLayout, run from the constructor, places the controls and then applies Patch.ini.
' Language changes refill tooltips, menu texts and button texts from LanguageReader, with English
' fallbacks. GO runs EseguiOperazioni and the uninstall menu runs Disinstalla on the shared
' trdWork thread; both walk the same PatchFileList and report through MainLabelText and
' CurrentStatus.
Imports i68Labor13

Public Class Patcher

#Region " Main Variables Declaration "
    ' *** Variabili/Risorse di Gestione Patch ***
    Dim PatchPath As String = Application.StartupPath & "\PatchData"
    ''' <summary>
    ''' Filled by PredisponiFiles on the scan thread, then read by InitializeSystem, the preview,
    ''' the install and the uninstall. Each entry carries SourceName and FileInfo, and entries taken
    ''' from an archive also record the copied archive in PackFileName.
    ''' </summary>
    Dim PatchFileList As New List(Of i68Labor13.i68FifaForm.PatchFile)

    ' *** Variabili ToolTip ***
    Dim Tipper As New ToolTip

    ' *** Variabili/Risorse di Visualizzazione ***
    Dim AllowUserBackground As Boolean = False
    ''' <summary>
    ''' Half-opaque (alpha 200) fill for an option button whose flag is on; colorUnchecked below
    ''' marks one that is off.
    ''' </summary>
    Dim colorChecked As Color = Color.FromArgb(200, 10, 150, 70)
    Dim colorUnchecked As Color = Color.FromArgb(200, 190, 10, 40)
    ''' <summary>
    ''' Back colour of the preview button once files are found, and the base of its lighter hover
    ''' colour in ImpostaLayout.
    ''' </summary>
    Dim colorPreview As Color = Color.Coral
    ''' <summary>
    ''' "new" selects the first branch of ImpostaLayout; any other value falls to the Case Else
    ''' sizes and positions.
    ''' </summary>
    Dim graphicLayout As String = "new"
#End Region

#Region " Standard FIFA Form Operations "
    ''' <summary>
    ''' ImpostaLayout runs straight after the designer setup, so sizes, colours and Patch.ini values
    ''' are in place before the window is shown.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ImpostaLayout()

        ' These two menu items are wired by hand rather than with Handles, and the game-folder
        ' item reuses the path-search handler.
        AddHandler mnuDxGameFolder.Click, AddressOf mnuDxSearchPath_Click
        AddHandler mnuDxExit.Click, AddressOf mnuDxExit_Click
    End Sub
    ''' <summary>
    ''' Order matters: the scan thread starts first, so it runs alongside the base initialisation
    ''' and CheckFiles. Preview is offered only when PatchFileList ends up with entries, and the
    ''' option buttons are repainted last, after bop2 may have been turned off.
    ''' </summary>
    Public Overrides Sub InitializeSystem()
        CurrentStatus = FormStatusModes.StandBy

        ' Inizializzo il Thread per le operazioni preliminari
        trdWork = New Threading.Thread(AddressOf AvviaOperazioniPreliminari)
        ' As a background thread, the scan does not keep the process alive if the window closes
        ' while it is still running.
        trdWork.IsBackground = True
        trdWork.Start()

        ' >>> Passaggio necessario, inizializza labels e Status in lingua Caricata
        MyBase.InitializeSystem()

        ' *** Creo la PatchFileList per l'installazione ***
        CheckFiles(PatchFileList, PatchPath)

        ' *** Imposto opzioni per operazioni successive e attivo il pulsante GO! ***
        If PatchFileList.Count > 0 Then
            SetControls() ' << Effettua Already in Installed Check Su FirstFile
            btnPreview.BackColor = colorPreview
            btnPreview.Enabled = True
        Else
            ' With nothing to install, the preview button keeps its designer state and a message
            ' is shown instead.
            Sentinel.ShowMessage(551, "")
        End If

        ' Database changes not allowed means bop2 is disabled here, even when the scan enabled it
        ' after finding database files.
        If Not canModifyDB Then bop2.Disable()

        ' *** Imposta Opzioni d'Ambientazione ***
        ImpostaComandiOpzione()
    End Sub
    ''' <summary>
    ''' Declares the game version this patch targets and turns off strict version matching in the
    ''' manager.
    ''' </summary>
    Public Overrides Sub SetCompatibility()
        Manager.GameVersionFor = i68GameManager.GameVersions.FIFA13
        Manager.IsGameVersionStrict = False
    End Sub
    ''' <summary>
    ''' Beyond the base controls, uninstall is offered only once EseguiOperazioni has set
    ''' isWorkCompleted.
    ''' </summary>
    Public Overrides Sub SetControls()
        MyBase.SetControls()

        ' *** Controlli Specifici Patch ***
        If isWorkCompleted Then mnuDxUninstall.Enabled = True
    End Sub

#End Region

#Region " Form Base Event Handlers "
    ''' <summary>
    ''' Each of the three refreshers reads its own section of the language file, so all visible
    ''' texts follow the newly loaded language.
    ''' </summary>
    Private Sub Patcher_ApplicationLanguageChanged(sender As Object, e As EventArgs) _
    Handles Me.ApplicationLanguageChanged
        ImpostaToolTips()
        ImpostaMenuContestuale()
        ImpostaTestoControlli()
    End Sub
    Private Sub Patcher_GoButtonClick(sender As Object, e As EventArgs) _
    Handles Me.GoButtonClick
        ' *** Modifico Stato del software e avvio processo di installazione ***
        CurrentStatus = FormStatusModes.Working
        trdWork = New Threading.Thread(AddressOf EseguiOperazioni)
        ' A foreground thread keeps the process running until installation ends, even if the
        ' window is closed mid-way.
        trdWork.IsBackground = False
        trdWork.Start()
    End Sub
    Private Sub Patcher_Load(sender As Object, e As System.EventArgs) _
    Handles Me.Load

    End Sub

    ''' <summary>
    ''' Each option button flips its flag and repaints to match. For example, clicking bop0 twice
    ''' restores canOnlyEAFiles and the colour it started with.
    ''' </summary>
    Private Sub bop0_Click(sender As Object, e As EventArgs) Handles bop0.Click
        canOnlyEAFiles = Not canOnlyEAFiles
        If canOnlyEAFiles Then
            bop0.BackColor = colorChecked
        Else
            bop0.BackColor = colorUnchecked
        End If
    End Sub
    Private Sub bop1_Click(sender As Object, e As EventArgs) Handles bop1.Click
        canOverwriteFiles = Not canOverwriteFiles
        If canOverwriteFiles Then
            bop1.BackColor = colorChecked
        Else
            bop1.BackColor = colorUnchecked
        End If
    End Sub
    ''' <summary>
    ''' canModifyDB is checked together with RequiresDatabase by EseguiOperazioni before
    ''' UpdateDBFile runs.
    ''' </summary>
    Private Sub bop2_Click(sender As Object, e As EventArgs) Handles bop2.Click
        canModifyDB = Not canModifyDB
        If canModifyDB Then
            bop2.BackColor = colorChecked
        Else
            bop2.BackColor = colorUnchecked
        End If
    End Sub
    ''' <summary>
    ''' Same toggle pattern as above, for canModifyLUA.
    ''' </summary>
    Private Sub bop3_Click(sender As Object, e As EventArgs) Handles bop3.Click
        canModifyLUA = Not canModifyLUA
        If canModifyLUA Then
            bop3.BackColor = colorChecked
        Else
            bop3.BackColor = colorUnchecked
        End If
    End Sub

    ' Mostra anteprima dei file disponibili per l'installazione.
    Private Sub btnPreview_Click(sender As Object, e As EventArgs) _
    Handles btnPreview.Click
        ' InitializeSystem enables this button only after it finds entries, so PatchFileList(0) is
        ' expected to exist.
        Dim newInfoViewer As New i68ShowForm
        ' Only the first entry's extension decides whether a preview opens. The listed groups
        ' share empty bodies and fall through to the display code, while any other extension
        ' leaves without showing anything. GetExtension keeps the name's case, so the match is
        ' exact against the lowercase values listed.
        Select Case IO.Path.GetExtension(PatchFileList(0).FileName)
            Case ".dds", ".rx3", ".big"
            Case ".lua", ".ini", ".txt", ".nfo", ".dat"
            Case ".dbt", ".dbc", ".dbtab", ".dbcom"
            Case ".bmp", ".jpg", ".png"
            Case Else
                Exit Sub
        End Select

        ' *** Per formati diversi mostro una lista di testvisualizzazione ***
        newInfoViewer.FileList = PatchFileList
        ' The viewer gets the whole list to browse and opens on the first file's source path.
        newInfoViewer.CurrentFileName = PatchFileList(0).SourceName
        newInfoViewer.Show(Me)
    End Sub

    Private Sub mnuDxInfo_Click(sender As Object, e As EventArgs) _
    Handles mnuDxInfo.Click
        Dim newInfoViewer As New i68ShowForm

        newInfoViewer.CurrentMode = i68ShowForm.InfoModes.Info
        ' The language value is appended to "Info" to pick a localised page. Info1.htm is the
        ' fallback, and with neither file present no window opens.
        If IO.File.Exists(Manager.ResourcesPath & "\Info" & CurrentLanguage & ".htm") Then
            newInfoViewer.CurrentFileName = Manager.ResourcesPath & "\Info" & CurrentLanguage & ".htm"
        ElseIf IO.File.Exists(Manager.ResourcesPath & "\Info1.htm") Then
            newInfoViewer.CurrentFileName = Manager.ResourcesPath & "\Info1.htm"
        Else
            Exit Sub
        End If
        newInfoViewer.Show(Me)
    End Sub

    ''' <summary>
    ''' Each language item stores the choice and applies it through UpdateLanguageIO.
    ''' </summary>
    Private Sub mnuDxLanguagesIng_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLanguagesIng.Click
        CurrentLanguage = ApplicationLanguages.Eng
        UpdateLanguageIO()
    End Sub
    Private Sub mnuDxLanguagesPol_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLanguagesPol.Click
        CurrentLanguage = ApplicationLanguages.Pol
        UpdateLanguageIO()
    End Sub
    Private Sub mnuDxLanguagesIta_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLanguagesIta.Click
        CurrentLanguage = ApplicationLanguages.Ita
        UpdateLanguageIO()
    End Sub

    ''' <summary>
    ''' Each links item opens a fixed web page through ShowWebPage.
    ''' </summary>
    Private Sub mnuDxLinksFifamania_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLinksFifamania.Click
        ShowWebPage("http://www.fifamania.it/")
    End Sub
    Private Sub mnuDxLinksFManiaForum_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLinksFManiaForum.Click
        ShowWebPage("http://italia.soccergaming.com/forum/index.php?showforum=163")
    End Sub
    Private Sub mnuDxLinksFifaMaster_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLinksFifaMaster.Click
        ShowWebPage("http://www.fifa-master.com/")
    End Sub
    Private Sub mnuDxLinksFifasoccer_Click(sender As Object, e As EventArgs) _
    Handles mnuDxLinksFifasoccer.Click
        ShowWebPage("http://www.fifasoccer.ru/en")
    End Sub
    Private Sub mnuDxLinksRSSSF_Click(sender As Object, e As EventArgs) _
      Handles mnuDxLinksRSSSF.Click
        ShowWebPage("http://www.rsssf.com/nersssf.html")
    End Sub
    Private Sub mnuDxLinksSGForum_Click(sender As Object, e As EventArgs) _
    Handles mnuDxLinksSGForum.Click
        ShowWebPage("http://www.soccergaming.com/forums/forumdisplay.php?f=239")
    End Sub

    Private Sub mnuDxPatch_Click(sender As Object, e As EventArgs) _
    Handles mnuDxPatch.Click
        Dim newInfoViewer As New i68ShowForm

        newInfoViewer.CurrentMode = i68ShowForm.InfoModes.Patch
        ' Patch.Txt takes precedence over Info.Txt, and if neither exists nothing is shown.
        If IO.File.Exists(PatchPath & "\Patch.Txt") Then
            newInfoViewer.CurrentFileName = PatchPath & "\Patch.Txt"
        ElseIf IO.File.Exists(PatchPath & "\Info.Txt") Then
            newInfoViewer.CurrentFileName = PatchPath & "\Info.Txt"
        Else
            Exit Sub
        End If
        newInfoViewer.Show(Me)
    End Sub
    Private Sub mnuDxUninstall_Click(sender As Object, e As EventArgs) _
    Handles mnuDxUninstall.Click
        ' *** Modifico Stato del software e avvio processo di Rimozione ***
        trdWork = New Threading.Thread(AddressOf Disinstalla)
        ' Like the install, removal runs on a foreground thread so that closing the window does
        ' not cut it short.
        trdWork.IsBackground = False
        trdWork.Start()
    End Sub
#End Region

#Region " Custom Procedures "
    ''' <summary>
    ''' Called from ImpostaLayout only when Patch.ini exists. Any exception while reading stops the
    ''' rest of the settings silently. Everything applied before that point stays, and the remaining
    ''' controls keep their layout defaults.
    ''' </summary>
    Public Sub ApplicaImpostazioniUtente()
        Dim myINI As New INIFile
        myINI.FileName = PatchPath & "\Patch.ini"

        Try
            With myINI
                ' *** Lettura Opzioni generali ***
                .SectionName = "Options"
                .KeyName = "ShowBackgroundImage"
                ' An option counts as on only when its value is True, in any case. A missing or
                ' other value is off.
                Dim showBGImage As Boolean = (.ReadKey.ToLower = "true")
                .SectionName = "Colors"
                .KeyName = "Background"
                Dim BGColor As String = .ReadKey

                ' A background image wins over a background colour, and patch.bmp is tried before
                ' patch.jpg. If the option is on but neither file exists, nothing changes and the
                ' logos panel stays visible.
                If showBGImage Then
                    If IO.File.Exists(PatchPath & "\patch.bmp") Then
                        BackgroundImage = LoadAndFreeImage(PatchPath & "\patch.bmp")
                        pnlLogos.Visible = False
                    ElseIf IO.File.Exists(PatchPath & "\patch.jpg") Then
                        BackgroundImage = LoadAndFreeImage(PatchPath & "\patch.jpg")
                        pnlLogos.Visible = False
                    End If
                Else
                    ' "None" keeps the layout's colour. Any other value is parsed into a colour
                    ' and clears the background image.
                    If BGColor <> "None" Then
                        BackColor = ConvertStringtoRGBColor(BGColor)
                        BackgroundImage = Nothing
                        ' AllowUserBackground is only ever False in this class, so applying a
                        ' colour here also fixes the border.
                        If Not AllowUserBackground Then FormBorderStyle = FormBorderStyle.FixedSingle
                    End If
                End If

                .SectionName = "Patch"
                .KeyName = "Name"
                Dim pName As String = .ReadKey
                ' Empty values blank the label, so the designer text never shows.
                If pName <> "" Then
                    lblPatchName.Text = pName
                Else
                    lblPatchName.Text = ""
                End If
                .KeyName = "Author"
                Dim pAuthor As String = .ReadKey
                If pAuthor <> "" Then
                    lblPatchAuthor.Text = pAuthor
                Else
                    lblPatchAuthor.Text = ""
                End If
                .KeyName = "Version"
                Dim pVersion As String = .ReadKey
                If pVersion <> "" Then
                    lblPatchVersion.Text = pVersion
                Else
                    lblPatchVersion.Text = ""
                End If
                .KeyName = "Description"
                Dim pDescr As String = .ReadKey
                If pDescr <> "" Then
                    ' Description becomes the window title. An empty one gives a single space
                    ' rather than an empty caption.
                    Text = pDescr
                Else
                    Text = " "
                End If

                ' ***** Gestione Visibilità Info Sistema *****
                .SectionName = "Options"
                .KeyName = "ShowUserData"
                Dim displayInfo As Boolean = (.ReadKey.ToLower = "true")
                ' Showing the user data overrides Description, setting the title back to a space
                ' while the three labels carry the information.
                If displayInfo Then
                    lblPatchName.Visible = True
                    lblPatchAuthor.Visible = True
                    lblPatchVersion.Visible = True
                    Text = " "
                End If

                ' *** Opzioni per Manuale/Readme/Features ***
                .KeyName = "HasFeaturesTXTFile"
                Dim hasFTFile As Boolean = (.ReadKey.ToLower = "true")

                ' *** Gestione Lingua nativa della Patch ***
                .KeyName = "DefaultLanguage"
                Dim iniLang As String = .ReadKey
                ' Any value other than "ita" in any case switches to English. For example, "pol"
                ' or a blank key selects English, while "ITA" keeps the current language.
                If iniLang.ToLower <> "ita" Then
                    CurrentLanguage = ApplicationLanguages.Eng
                End If

                ' ****** Gestione Colori Stringhe ****
                .SectionName = "Colors"
                Dim tmpColor As String
                .KeyName = "Title"
                tmpColor = .ReadKey
                ' Every colour key follows the same rule: "None" leaves the layout default, and
                ' anything else is parsed and applied.
                If tmpColor <> "None" Then
                    lblPatchName.ForeColor = ConvertStringtoRGBColor(tmpColor)
                End If
                .KeyName = "Messages"
                tmpColor = .ReadKey
                If tmpColor <> "None" Then
                    Dim tmpMessagCol As Color = ConvertStringtoRGBColor(tmpColor)
                    lblMain.ForeColor = tmpMessagCol
                    ' The Messages colour is shared by the main label and the bar's label, and the
                    ' Author colour below is shared by the status, author and version labels.
                    bbBar.LabelColor = tmpMessagCol
                End If
                .KeyName = "Author"
                tmpColor = .ReadKey
                If tmpColor <> "None" Then
                    Dim tmpInfoCol As Color = ConvertStringtoRGBColor(tmpColor)
                    lblStatus.ForeColor = tmpInfoCol
                    lblPatchAuthor.ForeColor = tmpInfoCol
                    lblPatchVersion.ForeColor = tmpInfoCol
                End If
                .KeyName = "Objects" 'coloreOggetti
                tmpColor = .ReadKey
                If tmpColor <> "None" Then
                    ObjectsColor = ConvertStringtoRGBColor(tmpColor)
                End If

            End With
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the background scan thread. Without a PatchData folder, an alert is shown and the
    ''' application exits.
    ''' </summary>
    Public Sub AvviaOperazioniPreliminari()
        ' *** Creo Struttura PatchData se assente ***
        If Not IO.Directory.Exists(PatchPath) Then
            Manager.ShowAlertMessage(241, "")
            ExitApplication()
        End If

        ' *** Creo Lista Files dalla Patch ***
        Dim PatchFileList As New List(Of String)
        ' This local list of plain paths is distinct from the PatchFileList field, which
        ' PredisponiFiles fills from these paths.
        CreatePathFilesList(PatchPath, PatchFileList)

        ' *** Imposta Struttura Files della Patch per Installazione ***
        PredisponiFiles(PatchFileList)
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: remove the files, rebuild the indexes, then delete references.
    ''' Each later step is skipped once isWorkInterrupted is set. needBHReferencesRemoval is set
    ''' True here, whereas EseguiOperazioni sets it False.
    ''' </summary>
    Public Sub Disinstalla()
        ' When the language file lacks a key, the English fallback is used.
        Dim succeededText, failedText, AppWord As String
        With LanguageReader
            .SectionName = "MainWords"
            .KeyName = "OperationSucceeded"
            succeededText = .ReadKey
            If succeededText = "" Then succeededText = "Operation succeeded."
            .KeyName = "OperationFailed"
            failedText = .ReadKey
            If failedText = "" Then failedText = "Operation failed."
            .SectionName = "AppWords"
            .KeyName = "Uninstalling"
            AppWord = .ReadKey
            If AppWord = "" Then AppWord = "Unistalling"
        End With

        MainLabelText = AppWord

        ' *** Rimozione Files della Patch ***
        needBHReferencesRemoval = True
        UninstallFiles(PatchFileList)

        ' *** Rigenerazione BH File ***
        If Not isWorkInterrupted Then
            ' Selects all thirteen BH slots (0 to 12) so that every index is rebuilt after the
            ' files are removed.
            For i As Integer = 0 To 12
                isBHSelected(i) = True
            Next
            RegenerateIndexes()
        End If

        ' *** Eliminazione Reference a False ***
        If Not isWorkInterrupted Then DeleteReferences()

        ' *** Salvataggio Output dell'Installazione ***
        If Not isWorkInterrupted Then
            MainLabelText = succeededText
            CurrentStatus = FormStatusModes.HasFinished
        Else
            MainLabelText = failedText
            WriteLogLine(failedText)
            ' Pauses only under a debugger, so failures can be inspected. It has no effect in
            ' normal runs.
            If Debugger.IsAttached Then Stop
        End If
        ' trdWork is the thread running this method, so Abort ends it by raising
        ' ThreadAbortException on itself.
        trdWork.Abort()
    End Sub
    ''' <summary>
    ''' The patch index is rebuilt first, then the files are installed, then the database is updated
    ''' if needed. Success sets isWorkCompleted, which SetControls reads to enable uninstall, and
    ''' both outcomes end in HasFinished.
    ''' </summary>
    Public Sub EseguiOperazioni()
        Dim IndexFile As String
        Dim succeededText, failedText, AppWord As String
        With LanguageReader
            .SectionName = "MainWords"
            .KeyName = "OperationSucceeded"
            succeededText = .ReadKey
            If succeededText = "" Then succeededText = "Operation succeeded."
            .KeyName = "OperationFailed"
            failedText = .ReadKey
            If failedText = "" Then failedText = "Operation failed."
            .SectionName = "AppWords"
            .KeyName = "Patching"
            AppWord = .ReadKey
            If AppWord = "" Then AppWord = "Patching"
        End With

        MainLabelText = AppWord

        ' *** Definizione dell'ora di inizio delle operazioni ***
        StartProcess = Date.Now

        ' *** Buttafuori dall Folder Temporaneo ***
        needBHReferencesRemoval = False

        ' *** Generazione di Index alternativo per ottenere le corrette riferimenze ***
        IndexFile = i68GameManager.GamePath & "\Game\patch.bh"
        ' A failed index rebuild only shows a message with the file name, and installation still
        ' goes ahead.
        If Not Manager.RegenerateIndexFile(IndexFile) Then Sentinel.ShowMessage(201, IO.Path.GetFileName(IndexFile))

        ' *** Installazione Files della Patch ***
        InstallFiles(PatchFileList)

        ' *** Installazione Files del Database ***
        If Not isWorkInterrupted Then
            ' RequiresDatabase is set by the scan when it meets database files, and canModifyDB
            ' comes from the bop2 toggle, so both must hold.
            If RequiresDatabase And canModifyDB Then UpdateDBFile()
        End If

        If Not isWorkInterrupted Then
            isWorkCompleted = True
            CurrentStatus = FormStatusModes.HasFinished
            MainLabelText = succeededText
        Else
            CurrentStatus = FormStatusModes.HasFinished
            MainLabelText = failedText
            If Debugger.IsAttached Then Stop
        End If
        ' As in Disinstalla, this aborts the worker thread that is running this very method.
        trdWork.Abort()
    End Sub
    ''' <summary>
    ''' Repaints only enabled option buttons, so a button disabled earlier, such as bop2 in
    ''' InitializeSystem, keeps its current colour.
    ''' </summary>
    Public Sub ImpostaComandiOpzione()
        If bop0.Enabled = True Then
            If canOnlyEAFiles Then
                bop0.BackColor = colorChecked
            Else
                bop0.BackColor = colorUnchecked
            End If
        End If
        If bop1.Enabled = True Then
            If bop1.Enabled = True And canOverwriteFiles Then
                bop1.BackColor = colorChecked
            Else
                bop1.BackColor = colorUnchecked
            End If
        End If
        If bop2.Enabled = True Then
            If bop2.Enabled = True And canModifyDB Then
                bop2.BackColor = colorChecked
            Else
                bop2.BackColor = colorUnchecked
            End If
        End If
        If bop3.Enabled = True Then
            If bop3.Enabled = True And canModifyLUA Then
                bop3.BackColor = colorChecked
            Else
                bop3.BackColor = colorUnchecked
            End If
        End If
    End Sub
    ''' <summary>
    ''' SuspendLayout and ResumeLayout bracket all placements so the form lays out once.
    ''' DefaultLanguage is captured before Patch.ini can switch CurrentLanguage to English.
    ''' </summary>
    Public Sub ImpostaLayout()
        Me.SuspendLayout()
        KeyPreview = True
        cbJobs.SendToBack()

        ' Dimensioni e Layout Standard Labels
        DefaultLanguage = CurrentLanguage
        Width = 580
        Height = 360

        ' For a centred start the top edge is halved. For example, a Top of 301 becomes 150, since
        ' CInt rounds 150.5 to the even value.
        If StartPosition = FormStartPosition.CenterScreen Then
            Top = CInt(Top / 2)
        End If

        Select Case graphicLayout
            Case "new"
                ' *** Impostazioni Global Objects ***
                btnFlag.Size = New Point(50, 28)
                btnFlag.Location = New Point(28, 82)
                btnFifaFS.Size = New Point(50, 32)
                btnFifaFS.Location = New Point(507, 84)
                btnFifaMaster.Size = New Point(50, 50)
                btnFifaMaster.Location = New Point(507, 118)
                btnRevMod.Size = New Point(50, 50)
                btnRevMod.Location = New Point(507, 172)
                btnPreview.Size = New Point(84, 22)
                btnPreview.Location = New Point(30, 113)
                btnGo.Size = New Point(80, 32)
                btnGo.Location = New Point(25, 304)
                btnGo.BorderSize = 2
                btnExit.Size = New Point(80, 32)
                btnExit.Location = New Point(475, 304)
                btnExit.BorderSize = 2

                ' *** Impostazioni Specifiche ***
                bop0.Location = New Point(119, 260)
                bop1.Location = New Point(205, 260)
                bop2.Location = New Point(291, 260)
                bop3.Location = New Point(377, 260)

                lblMain.Location = New Point(24, 186)
                lblStatus.Left = 25
                bbBar.box.BorderSize = 2
                bbBar.Size = New Size(368, 54)
                bbBar.Location = New Point(106, 282)

                ' *** Ritocchi Manuali ***
                BackColor = Color.SlateGray
                ForeColor = Color.Gainsboro
                ObjectsColor = Color.FromArgb(62, 62, 62)
                ' Alpha 100 makes the hover fill translucent over the logo buttons.
                btnFifaFS.FlatAppearance.MouseOverBackColor = Color.FromArgb(100, 255, 255, 192)
                btnFifaMaster.FlatAppearance.MouseOverBackColor = Color.FromArgb(100, 255, 255, 255)
                btnRevMod.FlatAppearance.MouseOverBackColor = Color.FromArgb(105, 250, 250, 255)
                btnPreview.HoverColor = ControlPaint.Light(colorPreview, 0.8)

                ' *** Applicazione Settings del Sistema ***
                If IO.File.Exists(PatchPath & "\Patch.ini") Then ApplicaImpostazioniUtente()

            ' Larger buttons and shifted positions. The patch labels get light colours here, which
            ' Patch.ini can still override afterwards.
            Case Else
                ' *** Impostazioni Global Objects ***
                btnFlag.Size = New Point(65, 32)
                btnFlag.Location = New Point(19, 112)
                btnFifaMaster.Size = New Point(65, 65)
                btnFifaMaster.Location = New Point(496, 131)
                btnRevMod.Size = New Point(65, 65)
                btnRevMod.Location = New Point(496, 200)
                btnFifaFS.Size = New Point(65, 32)
                btnFifaFS.Location = New Point(496, 95)

                btnGo.Size = New Point(90, 48)
                btnGo.Location = New Point(19, 292)
                btnExit.Size = New Point(90, 48)
                btnExit.Location = New Point(475, 292)
                btnPreview.Size = New Point(90, 26)
                btnPreview.Location = New Point(21, 147)

                lblMain.Location = New Point(17, 176)
                bbBar.Location = New Point(110, 276)

                ' *** Ritocchi Manuali ***
                BackColor = Color.SlateGray
                ForeColor = Color.Gainsboro
                ObjectsColor = Color.FromArgb(86, 81, 51)
                btnFifaFS.FlatAppearance.MouseOverBackColor = Color.FromArgb(100, 255, 255, 192)
                btnFifaMaster.FlatAppearance.MouseOverBackColor = Color.FromArgb(100, 255, 255, 255)
                btnRevMod.FlatAppearance.MouseOverBackColor = Color.FromArgb(105, 250, 250, 255)
                btnPreview.HoverColor = ControlPaint.Light(colorPreview, 0.8)

                lblPatchName.ForeColor = Color.FromArgb(215, 240, 238, 240)
                lblPatchAuthor.ForeColor = Color.FromArgb(205, 237, 230, 230)
                lblPatchVersion.ForeColor = Color.FromArgb(205, 237, 230, 230)

                ' *** Applicazione Settings del Sistema ***
                If IO.File.Exists(PatchPath & "\Patch.ini") Then ApplicaImpostazioniUtente()
        End Select

        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Each context-menu item takes its text from the ContextMenu section, and falls back to a
    ''' fixed English label when the key is empty.
    ''' </summary>
    Public Sub ImpostaMenuContestuale()
        Dim tmpHint As String = ""

        With LanguageReader
            ' *** Impostazioni Menu Contestuale ***
            .SectionName = "ContextMenu"
            .KeyName = "Exit"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxExit.Text = tmpHint
            Else
                mnuDxExit.Text = "Exit"
            End If
            .KeyName = "WorkingFolder"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxGameFolder.Text = tmpHint
            Else
                mnuDxGameFolder.Text = "Set Working Folder"
            End If
            .KeyName = "Info"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxInfo.Text = tmpHint
            Else
                mnuDxInfo.Text = "Features"
            End If
            .KeyName = "Languages"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxLanguages.Text = tmpHint
            Else
                mnuDxLanguages.Text = "Languages"
            End If
            .KeyName = "Links"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxLinks.Text = tmpHint
            Else
                mnuDxLinks.Text = "Links"
            End If
            .KeyName = "Patch"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxPatch.Text = tmpHint
            Else
                mnuDxPatch.Text = "Patch Info's"
            End If
            .KeyName = "Uninstall"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                mnuDxUninstall.Text = tmpHint
            Else
                mnuDxUninstall.Text = "Uninstall Patch"
            End If
        End With
    End Sub
    ''' <summary>
    ''' Button captions come from the Controls section with the same empty-key fallback to English.
    ''' </summary>
    Public Sub ImpostaTestoControlli()
        Dim tmpHint As String = ""

        With LanguageReader
            ' *** Impostazioni LABEL Bottoni Standard ***
            .SectionName = "Controls"
            .KeyName = "ExitButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                btnExit.Text = tmpHint
            Else
                btnExit.Text = "EXIT"
            End If
            .KeyName = "GoButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                btnGo.Text = tmpHint
            Else
                btnGo.Text = "GO!"
            End If

            .KeyName = "PreviewButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                btnPreview.Text = tmpHint
            Else
                btnPreview.Text = "PREVIEW"
            End If

            .KeyName = "OnlyEAButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                bop0.Text = tmpHint
            Else
                bop0.Text = "EA ONLY"
            End If

            .KeyName = "OverwriteButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                bop1.Text = tmpHint
            Else
                bop1.Text = "OVERWRITE"
            End If

            .KeyName = "AllowDBButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                bop2.Text = tmpHint
            Else
                bop2.Text = "ALLOW DB"
            End If
            .KeyName = "AllowLUAButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                bop3.Text = tmpHint
            Else
                bop3.Text = "ALLOW LUA"
            End If
        End With
    End Sub
    ''' <summary>
    ''' Delays are in milliseconds: one second before a tip appears, ten seconds before it hides.
    ''' Base tooltips are set first, then the form-wide hint and the preview hint.
    ''' </summary>
    Public Sub ImpostaToolTips()
        With Tipper
            .InitialDelay = 1000
            .ReshowDelay = 1000
            .AutoPopDelay = 10000
            .ShowAlways = True
            .UseAnimation = True
            .UseFading = True
            .IsBalloon = False
        End With

        SetMainToolTips(Tipper)

        Dim tmpHint As String = ""

        With LanguageReader
            ' *** Applicazione dei ToolTips dal file .INI di Lingua ***
            .SectionName = "ToolTips"
            .KeyName = "Main"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                Tipper.SetToolTip(Me, tmpHint)
            Else
                Tipper.SetToolTip(Me, "Click on right mouse button for features and info's.")
            End If

            ' *** Applicazione ToolTips Specifici Form ***
            .KeyName = "PreviewButton"
            tmpHint = .ReadKey
            If tmpHint <> "" Then
                Tipper.SetToolTip(btnPreview, tmpHint)
            Else
                Tipper.SetToolTip(btnPreview, "Shows a preview of every file to install.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Turns scanned paths into PatchFile entries, choosing by lowercase extension what is added,
    ''' skipped or unpacked. An empty folder stops the application.
    ''' </summary>
    Public Sub PredisponiFiles(ByVal myFileList As List(Of String))
        ' This runs on the scan thread, so control changes are posted to the window's thread and
        ' waited for. Invoke would run them in place while the window is still loading.
        If myFileList.Count > 0 Then
            For Each tmpFile As String In myFileList
                Dim newFile As New PatchFile With {
                    .SourceName = tmpFile,
                    .FileInfo = New IO.FileInfo(tmpFile)
                }

                ' *** Gestione RarFile Pre-Esistente ***
                Select Case IO.Path.GetExtension(tmpFile).ToLower
                    Case ".rar"
                        ' *** Container Multiplo "Directory Based" ***
                        Dim NewRAR As New RARWorker
                        Dim i As Integer
                        Dim newRarName As String

                        ' *** Copy File to patchData path and rename with index ***
                        Try
                            ' Each archive is copied into PatchPath as "temp" plus an index,
                            ' overwriting any earlier copy of that name. The first one becomes
                            ' temp0.rar, and the entry then points at the copy.
                            newRarName = PatchPath & "\temp" & i & ".rar"
                            IO.File.Copy(newFile.SourceName, newRarName, True)
                            newFile.SourceName = newRarName
                            i += 1

                            ' *** Routines Estrazione Files ***
                            NewRAR.ProgramPath = Application.StartupPath & "\PrgData"
                            NewRAR.SourcePath = IO.Path.GetDirectoryName(newFile.SourceName)
                            NewRAR.WorkingArchive = IO.Path.GetFileName(newFile.SourceName)
                            NewRAR.ShowFileList()
                        Catch ex As Exception
                            ' A failure while copying or listing shows a message with the original
                            ' path and skips just that archive.
                            Sentinel.ShowMessage(561, tmpFile)
                            Continue For
                        End Try

                        ' Only the Case Else branch adds entries. Programs, archives,
                        ' extensionless names, text documents and images are left out, because
                        ' nothing follows the Select in this loop.
                        For Each tmpItem As String In NewRAR.FileList
                            Dim newPatchRarFile As New PatchFile
                            Dim tmpExtension As String = IO.Path.GetExtension(tmpItem)

                            Select Case tmpExtension
                                Case "", ".exe", ".lnk", ".dll", ".rar", ".zip"
                                    ' Do Nothing
                                Case ".txt", ".doc", ".nfo"
                                    ' Informazione già Processata
                                Case ".jpg", ".jpeg", ".bmp", ".png", ".psd", ".tif"
                                    Continue For
                                Case Else
                                    ' Add File To Patch List
                                    newPatchRarFile.SourceName = PatchPath & "\" & tmpItem
                                    ' The entry points at the path the archived file will have
                                    ' under PatchPath, since extraction only happens after
                                    ' listing. PackFileName ties it back to the temp archive copy.
                                    newPatchRarFile.FileInfo = New IO.FileInfo(newPatchRarFile.SourceName)
                                    newPatchRarFile.PackFileName = newFile.SourceName
                                    PatchFileList.Add(newPatchRarFile)
                                    ' These checks match lowercase extensions exactly, and .dbt or
                                    ' .dbc entries mark the patch as needing a database update.
                                    If tmpExtension = ".dbt" Or tmpExtension = ".dbc" Then
                                        RequiresDatabase = True
                                        EndInvoke(BeginInvoke(Sub() bop2.Enabled = True))
                                    End If
                                    If tmpExtension = ".rmc" Or tmpExtension = ".lua" Then
                                        EndInvoke(BeginInvoke(Sub() bop3.Enabled = True))
                                    End If
                            End Select
                        Next
                        ' *** Estraggo tutti i files nella Cartella PatchData ***
                        NewRAR.ExtractFiles()

                    ' Zip archives are neither unpacked nor added to the list.
                    Case ".zip"
                        ' *** Container Multiplo "Directory Based" ***
                    Case ".exe", ".dll", ".lnk"
                        ' Do Nothing
                    Case ".ini"
                        ' Every .ini except patch.ini is installed; patch.ini holds the window
                        ' settings read by ApplicaImpostazioniUtente.
                        If IO.Path.GetFileName(newFile.SourceName).ToLower <> "patch" & IO.Path.GetExtension(newFile.SourceName) Then
                            PatchFileList.Add(newFile)
                        End If
                    Case ".txt", ".nfo", ".doc"
                        ' Verifico si tratti di Versioning, Info o altro ed elaboro opportunamente
                        If IO.Path.GetFileName(newFile.SourceName).ToLower = "patch" & IO.Path.GetExtension(newFile.SourceName).ToLower Then
                            EndInvoke(BeginInvoke(Sub() mnuDxPatch.Enabled = True))
                        End If
                    ' Loose database files are installed and also trigger the database step, once
                    ' bop2 allows it.
                    Case ".dbt", ".dbc", ".db"
                        ' *** Database OpenSource ***
                        PatchFileList.Add(newFile)
                        RequiresDatabase = True
                        EndInvoke(BeginInvoke(Sub() bop2.Enable()))
                    Case ".jpg", ".jpeg", ".bmp", ".png"
                        ' *** Elaborati nel layout di Riempimento del Form ***
                        If IO.Path.GetFileName(newFile.SourceName).ToLower <> "patch" & IO.Path.GetExtension(newFile.SourceName) Then
                            ' Of the image files, only this one bitmap name is installed. The
                            ' rest, including the patch background images, stay out of the list.
                            If IO.Path.GetFileName(newFile.SourceName).ToLower = "fifa13.bmp" Then
                                PatchFileList.Add(newFile)
                            End If
                        End If
                    Case ".psd", ".tif"
                        ' Do Nothing
                    Case ".lua", ".rmc"
                        PatchFileList.Add(newFile)
                        EndInvoke(BeginInvoke(Sub() bop3.Enable()))
                    ' Any extension not handled above is installed as-is.
                    Case Else
                        ' *** Files Normali ***
                        PatchFileList.Add(newFile)
                End Select
            Next
        Else
            ' An empty PatchData folder marks the work as interrupted and closes the application.
            Sentinel.ShowMessage(552)
            isWorkInterrupted = True
            ExitApplication()
        End If
    End Sub
#End Region
End Class
