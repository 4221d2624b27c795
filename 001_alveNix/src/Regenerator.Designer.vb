<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Regenerator
    Inherits i68Labor13.i68FifaCompactForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Regenerator))
        Me.mnuDestro = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDxInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguages = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguagesIng = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguagesIta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLanguagesPol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDxGameFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDxLinks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFifamania = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFManiaForum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksSGForum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFifaMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksFifasoccer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxLinksRSSSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDxExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.bop0 = New i68Labor13.i68BevelButton()
        Me.bop1 = New i68Labor13.i68BevelButton()
        Me.bop2 = New i68Labor13.i68BevelButton()
        Me.bop3 = New i68Labor13.i68BevelButton()
        Me.bop4 = New i68Labor13.i68BevelButton()
        Me.bop5 = New i68Labor13.i68BevelButton()
        Me.bop6 = New i68Labor13.i68BevelButton()
        Me.bop7 = New i68Labor13.i68BevelButton()
        Me.bop12 = New i68Labor13.i68BevelButton()
        Me.bop9 = New i68Labor13.i68BevelButton()
        Me.bop10 = New i68Labor13.i68BevelButton()
        Me.bop11 = New i68Labor13.i68BevelButton()
        Me.bop8 = New i68Labor13.i68BevelButton()
        Me.mnuDestro.SuspendLayout()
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
        Me.btnFlag.Location = New System.Drawing.Point(99, 70)
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(16, 146)
        Me.lblStatus.Size = New System.Drawing.Size(151, 23)
        Me.lblStatus.Text = "Regenerator"
        '
        'lblMain
        '
        Me.lblMain.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.Location = New System.Drawing.Point(15, 114)
        Me.lblMain.Size = New System.Drawing.Size(170, 30)
        Me.lblMain.Text = "i68Creations"
        '
        'btnFifaFS
        '
        Me.btnFifaFS.BackgroundImage = CType(resources.GetObject("btnFifaFS.BackgroundImage"), System.Drawing.Image)
        Me.btnFifaFS.FlatAppearance.BorderSize = 0
        Me.btnFifaFS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFifaFS.Location = New System.Drawing.Point(494, 95)
        Me.btnFifaFS.Size = New System.Drawing.Size(65, 32)
        '
        'btnFifaMaster
        '
        Me.btnFifaMaster.FlatAppearance.BorderSize = 0
        Me.btnFifaMaster.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFifaMaster.Location = New System.Drawing.Point(237, 74)
        '
        'bbBar
        '
        Me.bbBar.BoxColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        '
        'btnRevMod
        '
        Me.btnRevMod.FlatAppearance.BorderSize = 0
        Me.btnRevMod.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'mnuDestro
        '
        Me.mnuDestro.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDxInfo, Me.mnuDxLanguages, Me.mnuDxSeparator1, Me.mnuDxGameFolder, Me.mnuDxSeparator2, Me.mnuDxLinks, Me.mnuDxExit})
        Me.mnuDestro.Name = "mnuDestro"
        Me.mnuDestro.Size = New System.Drawing.Size(191, 126)
        '
        'mnuDxInfo
        '
        Me.mnuDxInfo.Name = "mnuDxInfo"
        Me.mnuDxInfo.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxInfo.Text = "Info"
        '
        'mnuDxLanguages
        '
        Me.mnuDxLanguages.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDxLanguagesIng, Me.mnuDxLanguagesIta, Me.mnuDxLanguagesPol})
        Me.mnuDxLanguages.Name = "mnuDxLanguages"
        Me.mnuDxLanguages.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxLanguages.Text = "Languages"
        '
        'mnuDxLanguagesIng
        '
        Me.mnuDxLanguagesIng.Image = CType(resources.GetObject("mnuDxLanguagesIng.Image"), System.Drawing.Image)
        Me.mnuDxLanguagesIng.Name = "mnuDxLanguagesIng"
        Me.mnuDxLanguagesIng.Size = New System.Drawing.Size(113, 22)
        Me.mnuDxLanguagesIng.Text = "English"
        '
        'mnuDxLanguagesIta
        '
        Me.mnuDxLanguagesIta.Image = CType(resources.GetObject("mnuDxLanguagesIta.Image"), System.Drawing.Image)
        Me.mnuDxLanguagesIta.Name = "mnuDxLanguagesIta"
        Me.mnuDxLanguagesIta.Size = New System.Drawing.Size(113, 22)
        Me.mnuDxLanguagesIta.Text = "Italiano"
        '
        'mnuDxLanguagesPol
        '
        Me.mnuDxLanguagesPol.Image = CType(resources.GetObject("mnuDxLanguagesPol.Image"), System.Drawing.Image)
        Me.mnuDxLanguagesPol.Name = "mnuDxLanguagesPol"
        Me.mnuDxLanguagesPol.Size = New System.Drawing.Size(113, 22)
        Me.mnuDxLanguagesPol.Text = "Polski"
        '
        'mnuDxSeparator1
        '
        Me.mnuDxSeparator1.Name = "mnuDxSeparator1"
        Me.mnuDxSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        'mnuDxGameFolder
        '
        Me.mnuDxGameFolder.Name = "mnuDxGameFolder"
        Me.mnuDxGameFolder.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxGameFolder.Text = "Set Main Game Folder"
        '
        'mnuDxSeparator2
        '
        Me.mnuDxSeparator2.Name = "mnuDxSeparator2"
        Me.mnuDxSeparator2.Size = New System.Drawing.Size(187, 6)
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
        'mnuDxExit
        '
        Me.mnuDxExit.Name = "mnuDxExit"
        Me.mnuDxExit.Size = New System.Drawing.Size(190, 22)
        Me.mnuDxExit.Text = "Exit"
        '
        'bop0
        '
        Me.bop0.BackColor = System.Drawing.Color.Silver
        Me.bop0.BorderColor = System.Drawing.Color.Silver
        Me.bop0.BorderSize = 2.0!
        Me.bop0.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop0.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop0.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop0.ForeColor = System.Drawing.Color.White
        Me.bop0.HoverColor = System.Drawing.Color.Orange
        Me.bop0.IsMouseActive = True
        Me.bop0.Location = New System.Drawing.Point(37, 216)
        Me.bop0.Name = "bop0"
        Me.bop0.Size = New System.Drawing.Size(64, 21)
        Me.bop0.TabIndex = 69
        Me.bop0.Text = "DATA0"
        '
        'bop1
        '
        Me.bop1.BackColor = System.Drawing.Color.Silver
        Me.bop1.BorderColor = System.Drawing.Color.Silver
        Me.bop1.BorderSize = 2.0!
        Me.bop1.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop1.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop1.ForeColor = System.Drawing.Color.White
        Me.bop1.HoverColor = System.Drawing.Color.Orange
        Me.bop1.IsMouseActive = True
        Me.bop1.Location = New System.Drawing.Point(100, 216)
        Me.bop1.Name = "bop1"
        Me.bop1.Size = New System.Drawing.Size(64, 21)
        Me.bop1.TabIndex = 70
        Me.bop1.Text = "DATA1"
        '
        'bop2
        '
        Me.bop2.BackColor = System.Drawing.Color.Silver
        Me.bop2.BorderColor = System.Drawing.Color.Silver
        Me.bop2.BorderSize = 2.0!
        Me.bop2.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop2.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop2.ForeColor = System.Drawing.Color.White
        Me.bop2.HoverColor = System.Drawing.Color.Orange
        Me.bop2.IsMouseActive = True
        Me.bop2.Location = New System.Drawing.Point(163, 216)
        Me.bop2.Name = "bop2"
        Me.bop2.Size = New System.Drawing.Size(64, 21)
        Me.bop2.TabIndex = 71
        Me.bop2.Text = "DATA2"
        '
        'bop3
        '
        Me.bop3.BackColor = System.Drawing.Color.Silver
        Me.bop3.BorderColor = System.Drawing.Color.Silver
        Me.bop3.BorderSize = 2.0!
        Me.bop3.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop3.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop3.ForeColor = System.Drawing.Color.White
        Me.bop3.HoverColor = System.Drawing.Color.Orange
        Me.bop3.IsMouseActive = True
        Me.bop3.Location = New System.Drawing.Point(226, 216)
        Me.bop3.Name = "bop3"
        Me.bop3.Size = New System.Drawing.Size(64, 21)
        Me.bop3.TabIndex = 72
        Me.bop3.Text = "DATA3"
        '
        'bop4
        '
        Me.bop4.BackColor = System.Drawing.Color.Silver
        Me.bop4.BorderColor = System.Drawing.Color.Silver
        Me.bop4.BorderSize = 2.0!
        Me.bop4.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop4.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop4.ForeColor = System.Drawing.Color.White
        Me.bop4.HoverColor = System.Drawing.Color.Orange
        Me.bop4.IsMouseActive = True
        Me.bop4.Location = New System.Drawing.Point(289, 216)
        Me.bop4.Name = "bop4"
        Me.bop4.Size = New System.Drawing.Size(64, 21)
        Me.bop4.TabIndex = 72
        Me.bop4.Text = "DATA4"
        '
        'bop5
        '
        Me.bop5.BackColor = System.Drawing.Color.Silver
        Me.bop5.BorderColor = System.Drawing.Color.Silver
        Me.bop5.BorderSize = 2.0!
        Me.bop5.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop5.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop5.ForeColor = System.Drawing.Color.White
        Me.bop5.HoverColor = System.Drawing.Color.Orange
        Me.bop5.IsMouseActive = True
        Me.bop5.Location = New System.Drawing.Point(352, 216)
        Me.bop5.Name = "bop5"
        Me.bop5.Size = New System.Drawing.Size(64, 21)
        Me.bop5.TabIndex = 72
        Me.bop5.Text = "DATA5"
        '
        'bop6
        '
        Me.bop6.BackColor = System.Drawing.Color.Silver
        Me.bop6.BorderColor = System.Drawing.Color.Silver
        Me.bop6.BorderSize = 2.0!
        Me.bop6.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop6.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop6.ForeColor = System.Drawing.Color.White
        Me.bop6.HoverColor = System.Drawing.Color.Orange
        Me.bop6.IsMouseActive = True
        Me.bop6.Location = New System.Drawing.Point(415, 216)
        Me.bop6.Name = "bop6"
        Me.bop6.Size = New System.Drawing.Size(64, 21)
        Me.bop6.TabIndex = 72
        Me.bop6.Text = "DATA6"
        '
        'bop7
        '
        Me.bop7.BackColor = System.Drawing.Color.Silver
        Me.bop7.BorderColor = System.Drawing.Color.Silver
        Me.bop7.BorderSize = 2.0!
        Me.bop7.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop7.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop7.ForeColor = System.Drawing.Color.White
        Me.bop7.HoverColor = System.Drawing.Color.Orange
        Me.bop7.IsMouseActive = True
        Me.bop7.Location = New System.Drawing.Point(478, 216)
        Me.bop7.Name = "bop7"
        Me.bop7.Size = New System.Drawing.Size(64, 21)
        Me.bop7.TabIndex = 72
        Me.bop7.Text = "DATA7"
        '
        'bop12
        '
        Me.bop12.BackColor = System.Drawing.Color.Silver
        Me.bop12.BorderColor = System.Drawing.Color.Silver
        Me.bop12.BorderSize = 2.0!
        Me.bop12.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop12.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop12.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop12.ForeColor = System.Drawing.Color.White
        Me.bop12.HoverColor = System.Drawing.Color.Orange
        Me.bop12.IsMouseActive = True
        Me.bop12.Location = New System.Drawing.Point(478, 236)
        Me.bop12.Name = "bop12"
        Me.bop12.Size = New System.Drawing.Size(64, 21)
        Me.bop12.TabIndex = 73
        Me.bop12.Text = "OTHER"
        '
        'bop9
        '
        Me.bop9.BackColor = System.Drawing.Color.Silver
        Me.bop9.BorderColor = System.Drawing.Color.Silver
        Me.bop9.BorderSize = 2.0!
        Me.bop9.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop9.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop9.ForeColor = System.Drawing.Color.White
        Me.bop9.HoverColor = System.Drawing.Color.Orange
        Me.bop9.IsMouseActive = True
        Me.bop9.Location = New System.Drawing.Point(163, 236)
        Me.bop9.Name = "bop9"
        Me.bop9.Size = New System.Drawing.Size(64, 21)
        Me.bop9.TabIndex = 74
        Me.bop9.Text = "2DHEADS"
        '
        'bop10
        '
        Me.bop10.BackColor = System.Drawing.Color.Silver
        Me.bop10.BorderColor = System.Drawing.Color.Silver
        Me.bop10.BorderSize = 2.0!
        Me.bop10.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop10.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop10.ForeColor = System.Drawing.Color.White
        Me.bop10.HoverColor = System.Drawing.Color.Orange
        Me.bop10.IsMouseActive = True
        Me.bop10.Location = New System.Drawing.Point(226, 236)
        Me.bop10.Name = "bop10"
        Me.bop10.Size = New System.Drawing.Size(64, 21)
        Me.bop10.TabIndex = 75
        Me.bop10.Text = "FUT CARDS"
        '
        'bop11
        '
        Me.bop11.BackColor = System.Drawing.Color.Silver
        Me.bop11.BorderColor = System.Drawing.Color.Silver
        Me.bop11.BorderSize = 2.0!
        Me.bop11.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop11.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop11.ForeColor = System.Drawing.Color.White
        Me.bop11.HoverColor = System.Drawing.Color.Orange
        Me.bop11.IsMouseActive = True
        Me.bop11.Location = New System.Drawing.Point(352, 236)
        Me.bop11.Name = "bop11"
        Me.bop11.Size = New System.Drawing.Size(64, 21)
        Me.bop11.TabIndex = 76
        Me.bop11.Text = "PATCHES"
        '
        'bop8
        '
        Me.bop8.BackColor = System.Drawing.Color.Silver
        Me.bop8.BorderColor = System.Drawing.Color.Silver
        Me.bop8.BorderSize = 2.0!
        Me.bop8.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.bop8.DisabledMode = i68Labor13.i68BevelButton.DisabledModes.Monochrome
        Me.bop8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bop8.ForeColor = System.Drawing.Color.White
        Me.bop8.HoverColor = System.Drawing.Color.Orange
        Me.bop8.IsMouseActive = True
        Me.bop8.Location = New System.Drawing.Point(37, 236)
        Me.bop8.Name = "bop8"
        Me.bop8.Size = New System.Drawing.Size(64, 21)
        Me.bop8.TabIndex = 77
        Me.bop8.Text = "DATAX"
        '
        'Regenerator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(580, 360)
        Me.ContextMenuStrip = Me.mnuDestro
        Me.ControlBox = False
        Me.Controls.Add(Me.bop7)
        Me.Controls.Add(Me.bop6)
        Me.Controls.Add(Me.bop5)
        Me.Controls.Add(Me.bop4)
        Me.Controls.Add(Me.bop3)
        Me.Controls.Add(Me.bop2)
        Me.Controls.Add(Me.bop1)
        Me.Controls.Add(Me.bop0)
        Me.Controls.Add(Me.bop8)
        Me.Controls.Add(Me.bop9)
        Me.Controls.Add(Me.bop10)
        Me.Controls.Add(Me.bop11)
        Me.Controls.Add(Me.bop12)
        Me.ForeColor = System.Drawing.Color.Gainsboro
        Me.HasFifaMasterButton = False
        Me.HasIniFile = True
        Me.HasRevModButton = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.LanguagesCount = 3
        Me.Name = "Regenerator"
        Me.ObjectsColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "alveNix"
        Me.Controls.SetChildIndex(Me.bop12, 0)
        Me.Controls.SetChildIndex(Me.bop11, 0)
        Me.Controls.SetChildIndex(Me.bop10, 0)
        Me.Controls.SetChildIndex(Me.bop9, 0)
        Me.Controls.SetChildIndex(Me.bop8, 0)
        Me.Controls.SetChildIndex(Me.btnRevMod, 0)
        Me.Controls.SetChildIndex(Me.bbBar, 0)
        Me.Controls.SetChildIndex(Me.btnGo, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.btnFlag, 0)
        Me.Controls.SetChildIndex(Me.lblMain, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.cbJobs, 0)
        Me.Controls.SetChildIndex(Me.btnFifaMaster, 0)
        Me.Controls.SetChildIndex(Me.btnFifaFS, 0)
        Me.Controls.SetChildIndex(Me.bop0, 0)
        Me.Controls.SetChildIndex(Me.bop1, 0)
        Me.Controls.SetChildIndex(Me.bop2, 0)
        Me.Controls.SetChildIndex(Me.bop3, 0)
        Me.Controls.SetChildIndex(Me.bop4, 0)
        Me.Controls.SetChildIndex(Me.bop5, 0)
        Me.Controls.SetChildIndex(Me.bop6, 0)
        Me.Controls.SetChildIndex(Me.bop7, 0)
        Me.mnuDestro.ResumeLayout(False)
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
    Public WithEvents bop0 As i68Labor13.i68BevelButton
    Public WithEvents bop1 As i68Labor13.i68BevelButton
    Public WithEvents bop2 As i68Labor13.i68BevelButton
    Public WithEvents bop3 As i68Labor13.i68BevelButton
    Public WithEvents bop4 As i68Labor13.i68BevelButton
    Public WithEvents bop5 As i68Labor13.i68BevelButton
    Public WithEvents bop6 As i68Labor13.i68BevelButton
    Public WithEvents bop7 As i68Labor13.i68BevelButton
    Public WithEvents bop12 As i68Labor13.i68BevelButton
    Public WithEvents bop9 As i68Labor13.i68BevelButton
    Public WithEvents bop10 As i68Labor13.i68BevelButton
    Public WithEvents bop11 As i68Labor13.i68BevelButton
    Public WithEvents bop8 As i68Labor13.i68BevelButton

End Class
