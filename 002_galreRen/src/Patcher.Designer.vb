<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Patcher
    Inherits i68Labor13.i68FifaCompactForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Patcher))
        Me.mnuDestro = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDxPatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxUninstall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDxInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguagesIng = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguagesPol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguagesIta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFifamania = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFManiaForum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksSGForum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFifaMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFifasoccer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksRSSSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDxGameFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDxExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPatchVersion = New i68Labor13.i68Label()
        Me.pnlLogos = New System.Windows.Forms.Panel()
        Me.lblPatchAuthor = New i68Labor13.i68Label()
        Me.lblPatchName = New i68Labor13.i68Label()
        Me.btnPreview = New i68Labor13.i68BevelButton()
        Me.bop2 = New i68Labor13.i68BevelButton()
        Me.bop1 = New i68Labor13.i68BevelButton()
        Me.bop0 = New i68Labor13.i68BevelButton()
        Me.bop3 = New i68Labor13.i68BevelButton()
        Me.mnuDestro.SuspendLayout()
        Me.pnlLogos.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGo
        '
        Me.btnGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.btnGo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.btnExit.BorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        '
        'btnFlag
        '
        Me.btnFlag.FlatAppearance.BorderSize = 0
        Me.btnFlag.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFlag.Location = New System.Drawing.Point(19, 114)
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(18, 212)
        '
        'lblMain
        '
        Me.lblMain.Location = New System.Drawing.Point(16, 180)
        '
        'btnFifaFS
        '
        Me.btnFifaFS.BackgroundImage = CType(resources.GetObject("btnFifaFS.BackgroundImage"), System.Drawing.Image)
        Me.btnFifaFS.FlatAppearance.BorderSize = 0
        Me.btnFifaFS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFifaFS.Location = New System.Drawing.Point(496, 95)
        Me.btnFifaFS.Size = New System.Drawing.Size(65, 32)
        '
        'btnFifaMaster
        '
        Me.btnFifaMaster.FlatAppearance.BorderSize = 0
        Me.btnFifaMaster.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFifaMaster.Location = New System.Drawing.Point(490, 131)
        Me.btnFifaMaster.Size = New System.Drawing.Size(71, 70)
        '
        'bbBar
        '
        Me.bbBar.BarColor = System.Drawing.Color.DarkOrange
        Me.bbBar.BoxColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        '
        'btnRevMod
        '
        Me.btnRevMod.FlatAppearance.BorderSize = 0
        Me.btnRevMod.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRevMod.Location = New System.Drawing.Point(490, 205)
        Me.btnRevMod.Size = New System.Drawing.Size(71, 70)
        '
        'mnuDestro
        '
        Me.mnuDestro.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDxPatch, Me.mnuDxUninstall, Me.mnuDxSeparator1, Me.mnuDxInfo, Me.mnuDxLanguages, Me.mnuDxLinks, Me.mnuDxSeparator2, Me.mnuDxGameFolder, Me.mnuDxSeparator3, Me.mnuDxExit})
        Me.mnuDestro.Name = "mnuDestro"
        Me.mnuDestro.Size = New System.Drawing.Size(191, 176)
        '
        'mnuDxPatch
        '
        Me.mnuDxPatch.Enabled = False
        Me.mnuDxPatch.Name = "mnuDxPatch"
        Me.mnuDxPatch.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxPatch.Text = "Patch Info"
        '
        'mnuDxUninstall
        '
        Me.mnuDxUninstall.Enabled = False
        Me.mnuDxUninstall.Name = "mnuDxUninstall"
        Me.mnuDxUninstall.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxUninstall.Text = "Uninstall Patch"
        '
        'mnuDxSeparator1
        '
        Me.mnuDxSeparator1.Name = "mnuDxSeparator1"
        Me.mnuDxSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        'mnuDxInfo
        '
        Me.mnuDxInfo.Name = "mnuDxInfo"
        Me.mnuDxInfo.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxInfo.Text = "Features"
        '
        'mnuDxLanguages
        '
        Me.mnuDxLanguages.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDxLanguagesIng, Me.mnuDxLanguagesPol, Me.mnuDxLanguagesIta})
        Me.mnuDxLanguages.Name = "mnuDxLanguages"
        Me.mnuDxLanguages.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxLanguages.Text = "Languages"
        '
        'mnuDxLanguagesIng
        '
        Me.mnuDxLanguagesIng.Image = CType(resources.GetObject("mnuDxLanguagesIng.Image"), System.Drawing.Image)
        Me.mnuDxLanguagesIng.Name = "mnuDxLanguagesIng"
        Me.mnuDxLanguagesIng.Size = New System.Drawing.Size(115, 22)
        Me.mnuDxLanguagesIng.Text = "English"
        '
        'mnuDxLanguagesPol
        '
        Me.mnuDxLanguagesPol.Enabled = False
        Me.mnuDxLanguagesPol.Image = CType(resources.GetObject("mnuDxLanguagesPol.Image"), System.Drawing.Image)
        Me.mnuDxLanguagesPol.Name = "mnuDxLanguagesPol"
        Me.mnuDxLanguagesPol.Size = New System.Drawing.Size(115, 22)
        Me.mnuDxLanguagesPol.Text = "Español"
        '
        'mnuDxLanguagesIta
        '
        Me.mnuDxLanguagesIta.Image = CType(resources.GetObject("mnuDxLanguagesIta.Image"), System.Drawing.Image)
        Me.mnuDxLanguagesIta.Name = "mnuDxLanguagesIta"
        Me.mnuDxLanguagesIta.Size = New System.Drawing.Size(115, 22)
        Me.mnuDxLanguagesIta.Text = "Italiano"
        '
        'mnuDxLinks
        '
        Me.mnuDxLinks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDxLinksFifamania, Me.mnuDxLinksFManiaForum, Me.mnuDxLinksSGForum, Me.mnuDxLinksFifaMaster, Me.mnuDxLinksFifasoccer, Me.mnuDxLinksRSSSF})
        Me.mnuDxLinks.Name = "mnuDxLinks"
        Me.mnuDxLinks.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxLinks.Text = "Links"
        '
        'mnuDxLinksFifamania
        '
        Me.mnuDxLinksFifamania.Name = "mnuDxLinksFifamania"
        Me.mnuDxLinksFifamania.Size = New System.Drawing.Size(293, 22)
        Me.mnuDxLinksFifamania.Text = "Fifamania.it"
        '
        'mnuDxLinksFManiaForum
        '
        Me.mnuDxLinksFManiaForum.Name = "mnuDxLinksFManiaForum"
        Me.mnuDxLinksFManiaForum.Size = New System.Drawing.Size(293, 22)
        Me.mnuDxLinksFManiaForum.Text = "Fifamania Forum"
        '
        'mnuDxLinksSGForum
        '
        Me.mnuDxLinksSGForum.Name = "mnuDxLinksSGForum"
        Me.mnuDxLinksSGForum.Size = New System.Drawing.Size(293, 22)
        Me.mnuDxLinksSGForum.Text = "Soccergaming Forum"
        '
        'mnuDxLinksFifaMaster
        '
        Me.mnuDxLinksFifaMaster.Name = "mnuDxLinksFifaMaster"
        Me.mnuDxLinksFifaMaster.Size = New System.Drawing.Size(293, 22)
        Me.mnuDxLinksFifaMaster.Text = "FifaMaster"
        '
        'mnuDxLinksFifasoccer
        '
        Me.mnuDxLinksFifasoccer.Name = "mnuDxLinksFifasoccer"
        Me.mnuDxLinksFifasoccer.Size = New System.Drawing.Size(293, 22)
        Me.mnuDxLinksFifasoccer.Text = "Fifasoccer.ru"
        '
        'mnuDxLinksRSSSF
        '
        Me.mnuDxLinksRSSSF.Name = "mnuDxLinksRSSSF"
        Me.mnuDxLinksRSSSF.Size = New System.Drawing.Size(293, 22)
        Me.mnuDxLinksRSSSF.Text = "Record Sport Soccer Statistics Foundation"
        '
        'mnuDxSeparator2
        '
        Me.mnuDxSeparator2.Name = "mnuDxSeparator2"
        Me.mnuDxSeparator2.Size = New System.Drawing.Size(187, 6)
        '
        'mnuDxGameFolder
        '
        Me.mnuDxGameFolder.Name = "mnuDxGameFolder"
        Me.mnuDxGameFolder.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxGameFolder.Text = "Set Main Game Folder"
        '
        'mnuDxSeparator3
        '
        Me.mnuDxSeparator3.Name = "mnuDxSeparator3"
        Me.mnuDxSeparator3.Size = New System.Drawing.Size(187, 6)
        '
        'mnuDxExit
        '
        Me.mnuDxExit.Name = "mnuDxExit"
        Me.mnuDxExit.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxExit.Text = "Exit"
        '
        'lblPatchVersion
        '
        Me.lblPatchVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblPatchVersion.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatchVersion.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblPatchVersion.HoverColor = System.Drawing.Color.Empty
        Me.lblPatchVersion.IsMouseActive = False
        Me.lblPatchVersion.Location = New System.Drawing.Point(385, 54)
        Me.lblPatchVersion.Name = "lblPatchVersion"
        Me.lblPatchVersion.ShadowColor = System.Drawing.SystemColors.ControlText
        Me.lblPatchVersion.ShadowOffsets = New System.Drawing.Point(5, 4)
        Me.lblPatchVersion.Size = New System.Drawing.Size(89, 22)
        Me.lblPatchVersion.TabIndex = 52
        Me.lblPatchVersion.Text = "Ver. 1.0"
        Me.lblPatchVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPatchVersion.Visible = False
        '
        'pnlLogos
        '
        Me.pnlLogos.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogos.BackgroundImage = CType(resources.GetObject("pnlLogos.BackgroundImage"), System.Drawing.Image)
        Me.pnlLogos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLogos.Controls.Add(Me.lblPatchAuthor)
        Me.pnlLogos.Controls.Add(Me.lblPatchVersion)
        Me.pnlLogos.Controls.Add(Me.lblPatchName)
        Me.pnlLogos.Location = New System.Drawing.Point(0, 14)
        Me.pnlLogos.Name = "pnlLogos"
        Me.pnlLogos.Size = New System.Drawing.Size(562, 125)
        Me.pnlLogos.TabIndex = 54
        '
        'lblPatchAuthor
        '
        Me.lblPatchAuthor.BackColor = System.Drawing.Color.Transparent
        Me.lblPatchAuthor.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatchAuthor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblPatchAuthor.HoverColor = System.Drawing.Color.Empty
        Me.lblPatchAuthor.IsMouseActive = False
        Me.lblPatchAuthor.Location = New System.Drawing.Point(107, 54)
        Me.lblPatchAuthor.Name = "lblPatchAuthor"
        Me.lblPatchAuthor.ShadowColor = System.Drawing.SystemColors.ControlText
        Me.lblPatchAuthor.ShadowOffsets = New System.Drawing.Point(5, 4)
        Me.lblPatchAuthor.Size = New System.Drawing.Size(240, 22)
        Me.lblPatchAuthor.TabIndex = 54
        Me.lblPatchAuthor.Text = "by Patch Author"
        Me.lblPatchAuthor.Visible = False
        '
        'lblPatchName
        '
        Me.lblPatchName.BackColor = System.Drawing.Color.Transparent
        Me.lblPatchName.Font = New System.Drawing.Font("Berlin Sans FB", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatchName.ForeColor = System.Drawing.Color.LightGray
        Me.lblPatchName.HoverColor = System.Drawing.Color.Empty
        Me.lblPatchName.IsMouseActive = False
        Me.lblPatchName.Location = New System.Drawing.Point(95, 16)
        Me.lblPatchName.Name = "lblPatchName"
        Me.lblPatchName.ShadowColor = System.Drawing.SystemColors.ControlText
        Me.lblPatchName.ShadowOffsets = New System.Drawing.Point(8, 6)
        Me.lblPatchName.Size = New System.Drawing.Size(390, 45)
        Me.lblPatchName.TabIndex = 55
        Me.lblPatchName.Text = "my Fantastic Patch"
        Me.lblPatchName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPatchName.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.Silver
        Me.btnPreview.BorderColor = System.Drawing.Color.Silver
        Me.btnPreview.BorderSize = 2.0!
        Me.btnPreview.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.btnPreview.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Disabled
        Me.btnPreview.Enabled = False
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.ForeColor = System.Drawing.Color.White
        Me.btnPreview.HoverColor = System.Drawing.Color.CornflowerBlue
        Me.btnPreview.IsMouseActive = True
        Me.btnPreview.Location = New System.Drawing.Point(20, 151)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 26)
        Me.btnPreview.TabIndex = 71
        Me.btnPreview.Text = "ANTEPRIMA"
        '
        'bop2
        '
        Me.bop2.BackColor = System.Drawing.Color.Silver
        Me.bop2.BorderColor = System.Drawing.Color.Silver
        Me.bop2.BorderSize = 2.0!
        Me.bop2.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop2.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Disabled
        Me.bop2.Enabled = False
        Me.bop2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop2.ForeColor = System.Drawing.Color.White
        Me.bop2.HoverColor = System.Drawing.Color.Orange
        Me.bop2.IsMouseActive = True
        Me.bop2.Location = New System.Drawing.Point(291, 252)
        Me.bop2.Name = "bop2"
        Me.bop2.Size = New System.Drawing.Size(86, 21)
        Me.bop2.TabIndex = 79
        Me.bop2.Text = "ALLOW DB"
        '
        'bop1
        '
        Me.bop1.BackColor = System.Drawing.Color.Silver
        Me.bop1.BorderColor = System.Drawing.Color.Silver
        Me.bop1.BorderSize = 2.0!
        Me.bop1.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop1.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Disabled
        Me.bop1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop1.ForeColor = System.Drawing.Color.White
        Me.bop1.HoverColor = System.Drawing.Color.Orange
        Me.bop1.IsMouseActive = True
        Me.bop1.Location = New System.Drawing.Point(205, 252)
        Me.bop1.Name = "bop1"
        Me.bop1.Size = New System.Drawing.Size(86, 21)
        Me.bop1.TabIndex = 78
        Me.bop1.Text = "SOVRASCRIVI"
        '
        'bop0
        '
        Me.bop0.BackColor = System.Drawing.Color.Silver
        Me.bop0.BorderColor = System.Drawing.Color.Silver
        Me.bop0.BorderSize = 2.0!
        Me.bop0.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop0.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Disabled
        Me.bop0.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop0.ForeColor = System.Drawing.Color.White
        Me.bop0.HoverColor = System.Drawing.Color.Orange
        Me.bop0.IsMouseActive = True
        Me.bop0.Location = New System.Drawing.Point(119, 252)
        Me.bop0.Name = "bop0"
        Me.bop0.Size = New System.Drawing.Size(86, 21)
        Me.bop0.TabIndex = 77
        Me.bop0.Text = "EA ONLY"
        '
        'bop3
        '
        Me.bop3.BackColor = System.Drawing.Color.Silver
        Me.bop3.BorderColor = System.Drawing.Color.Silver
        Me.bop3.BorderSize = 2.0!
        Me.bop3.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop3.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Disabled
        Me.bop3.Enabled = False
        Me.bop3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop3.ForeColor = System.Drawing.Color.White
        Me.bop3.HoverColor = System.Drawing.Color.Orange
        Me.bop3.IsMouseActive = True
        Me.bop3.Location = New System.Drawing.Point(377, 252)
        Me.bop3.Name = "bop3"
        Me.bop3.Size = New System.Drawing.Size(86, 21)
        Me.bop3.TabIndex = 80
        Me.bop3.Text = "ALLOW LUA"
        '
        'Patcher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(580, 360)
        Me.ContextMenuStrip = Me.mnuDestro
        Me.ControlBox = False
        Me.Controls.Add(Me.bop2)
        Me.Controls.Add(Me.bop1)
        Me.Controls.Add(Me.bop0)
        Me.Controls.Add(Me.bop3)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.pnlLogos)
        Me.ForeColor = System.Drawing.Color.Gainsboro
        Me.HasIniFile = True
        Me.HasJobSelector = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Patcher"
        Me.ObjectsColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Description"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Controls.SetChildIndex(Me.btnRevMod, 0)
        Me.Controls.SetChildIndex(Me.cbJobs, 0)
        Me.Controls.SetChildIndex(Me.pnlLogos, 0)
        Me.Controls.SetChildIndex(Me.lblMain, 0)
        Me.Controls.SetChildIndex(Me.btnFifaFS, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.btnFlag, 0)
        Me.Controls.SetChildIndex(Me.btnFifaMaster, 0)
        Me.Controls.SetChildIndex(Me.bbBar, 0)
        Me.Controls.SetChildIndex(Me.btnGo, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.btnPreview, 0)
        Me.Controls.SetChildIndex(Me.bop3, 0)
        Me.Controls.SetChildIndex(Me.bop0, 0)
        Me.Controls.SetChildIndex(Me.bop1, 0)
        Me.Controls.SetChildIndex(Me.bop2, 0)
        Me.mnuDestro.ResumeLayout(False)
        Me.pnlLogos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents mnuDestro As System.Windows.Forms.ContextMenuStrip
    Public WithEvents mnuDxInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDxGameFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDxLinks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLinksFifamania As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLinksFManiaForum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLinksSGForum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLinksFifaMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLinksFifasoccer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLinksRSSSF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLanguages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLanguagesIng As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLanguagesPol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxLanguagesIta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPatchVersion As i68Labor13.i68Label
    Friend WithEvents pnlLogos As System.Windows.Forms.Panel
    Friend WithEvents lblPatchAuthor As i68Labor13.i68Label
    Friend WithEvents lblPatchName As i68Labor13.i68Label
    Friend WithEvents mnuDxPatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxUninstall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDxSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents btnPreview As i68Labor13.i68BevelButton
    Public WithEvents bop2 As i68Labor13.i68BevelButton
    Public WithEvents bop1 As i68Labor13.i68BevelButton
    Public WithEvents bop0 As i68Labor13.i68BevelButton
    Public WithEvents bop3 As i68Labor13.i68BevelButton

End Class
