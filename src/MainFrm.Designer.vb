<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrm))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopGame = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveCurrentGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadPreviousGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveSavedGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GameRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutProfessorIrvingFinkelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfessorFinkelsAgonGameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutAgonTheQueensGuardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.home_y01 = New System.Windows.Forms.PictureBox()
        Me.home_y02 = New System.Windows.Forms.PictureBox()
        Me.txt_info = New System.Windows.Forms.TextBox()
        Me.btn_cast = New System.Windows.Forms.PictureBox()
        Me.pctCurrPlayer = New System.Windows.Forms.PictureBox()
        Me.crown = New System.Windows.Forms.PictureBox()
        Me.Die = New System.Windows.Forms.PictureBox()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.btn_clear = New System.Windows.Forms.Button()
        Me.lbl_koptekst = New System.Windows.Forms.Label()
        Me.lst_log = New System.Windows.Forms.ListBox()
        Me.home_y04 = New System.Windows.Forms.PictureBox()
        Me.home_y03 = New System.Windows.Forms.PictureBox()
        Me.c_g06_y01 = New System.Windows.Forms.PictureBox()
        Me.home_g04 = New System.Windows.Forms.PictureBox()
        Me.home_g01 = New System.Windows.Forms.PictureBox()
        Me.c_g01_y06 = New System.Windows.Forms.PictureBox()
        Me.home_g03 = New System.Windows.Forms.PictureBox()
        Me.home_g02 = New System.Windows.Forms.PictureBox()
        Me.c_g09_y04 = New System.Windows.Forms.PictureBox()
        Me.c_g10_y05 = New System.Windows.Forms.PictureBox()
        Me.c_g02_y07 = New System.Windows.Forms.PictureBox()
        Me.c_g03_y08 = New System.Windows.Forms.PictureBox()
        Me.c_g08_y03 = New System.Windows.Forms.PictureBox()
        Me.c_g07_y02 = New System.Windows.Forms.PictureBox()
        Me.c_g05_y10 = New System.Windows.Forms.PictureBox()
        Me.c_g04_y09 = New System.Windows.Forms.PictureBox()
        Me.btn_new_game = New System.Windows.Forms.PictureBox()
        Me.pb_temp = New System.Windows.Forms.PictureBox()
        Me.focus_kader = New System.Windows.Forms.PictureBox()
        Me.move_options = New System.Windows.Forms.PictureBox()
        Me.focus_rood = New System.Windows.Forms.PictureBox()
        Me.MenuStrip.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_y01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_y02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_cast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCurrPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.crown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Die, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_y04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_y03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g06_y01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_g04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_g01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g01_y06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_g03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.home_g02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g09_y04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g10_y05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g02_y07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g03_y08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g08_y03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g07_y02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g05_y10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_g04_y09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_new_game, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_temp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.focus_kader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.move_options, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.focus_rood, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(951, 24)
        Me.MenuStrip.TabIndex = 96
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewGameToolStripMenuItem, Me.StopGame, Me.ToolStripSeparator2, Me.SaveCurrentGameToolStripMenuItem, Me.LoadPreviousGameToolStripMenuItem, Me.RemoveSavedGameToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitGameToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewGameToolStripMenuItem
        '
        Me.NewGameToolStripMenuItem.Name = "NewGameToolStripMenuItem"
        Me.NewGameToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.NewGameToolStripMenuItem.Text = "New Game ..."
        '
        'StopGame
        '
        Me.StopGame.Enabled = False
        Me.StopGame.Name = "StopGame"
        Me.StopGame.Size = New System.Drawing.Size(197, 22)
        Me.StopGame.Text = "Stop Currrent Game"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(194, 6)
        '
        'SaveCurrentGameToolStripMenuItem
        '
        Me.SaveCurrentGameToolStripMenuItem.Name = "SaveCurrentGameToolStripMenuItem"
        Me.SaveCurrentGameToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.SaveCurrentGameToolStripMenuItem.Text = "Save Current Game ..."
        '
        'LoadPreviousGameToolStripMenuItem
        '
        Me.LoadPreviousGameToolStripMenuItem.Name = "LoadPreviousGameToolStripMenuItem"
        Me.LoadPreviousGameToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.LoadPreviousGameToolStripMenuItem.Text = "Load Previous Game ..."
        '
        'RemoveSavedGameToolStripMenuItem
        '
        Me.RemoveSavedGameToolStripMenuItem.Name = "RemoveSavedGameToolStripMenuItem"
        Me.RemoveSavedGameToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.RemoveSavedGameToolStripMenuItem.Text = "Remove Saved Game ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(194, 6)
        '
        'ExitGameToolStripMenuItem
        '
        Me.ExitGameToolStripMenuItem.Name = "ExitGameToolStripMenuItem"
        Me.ExitGameToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ExitGameToolStripMenuItem.Text = "Exit Game"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GameRulesToolStripMenuItem, Me.AboutProfessorIrvingFinkelToolStripMenuItem, Me.ProfessorFinkelsAgonGameToolStripMenuItem, Me.AboutAgonTheQueensGuardsToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'GameRulesToolStripMenuItem
        '
        Me.GameRulesToolStripMenuItem.Name = "GameRulesToolStripMenuItem"
        Me.GameRulesToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.GameRulesToolStripMenuItem.Text = "Game Rules ..."
        '
        'AboutProfessorIrvingFinkelToolStripMenuItem
        '
        Me.AboutProfessorIrvingFinkelToolStripMenuItem.Name = "AboutProfessorIrvingFinkelToolStripMenuItem"
        Me.AboutProfessorIrvingFinkelToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AboutProfessorIrvingFinkelToolStripMenuItem.Text = "About Professor Irving Finkel ..."
        '
        'ProfessorFinkelsAgonGameToolStripMenuItem
        '
        Me.ProfessorFinkelsAgonGameToolStripMenuItem.Name = "ProfessorFinkelsAgonGameToolStripMenuItem"
        Me.ProfessorFinkelsAgonGameToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.ProfessorFinkelsAgonGameToolStripMenuItem.Text = "Professor Finkel's Pente Grammai Game (PDF) ..."
        '
        'AboutAgonTheQueensGuardsToolStripMenuItem
        '
        Me.AboutAgonTheQueensGuardsToolStripMenuItem.Name = "AboutAgonTheQueensGuardsToolStripMenuItem"
        Me.AboutAgonTheQueensGuardsToolStripMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AboutAgonTheQueensGuardsToolStripMenuItem.Text = "About Pente Grammai ..."
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(267, 118)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox3.TabIndex = 99
        Me.PictureBox3.TabStop = False
        '
        'home_y01
        '
        Me.home_y01.BackColor = System.Drawing.Color.Transparent
        Me.home_y01.Image = CType(resources.GetObject("home_y01.Image"), System.Drawing.Image)
        Me.home_y01.Location = New System.Drawing.Point(265, 444)
        Me.home_y01.Name = "home_y01"
        Me.home_y01.Size = New System.Drawing.Size(33, 33)
        Me.home_y01.TabIndex = 106
        Me.home_y01.TabStop = False
        '
        'home_y02
        '
        Me.home_y02.BackColor = System.Drawing.Color.Transparent
        Me.home_y02.Image = CType(resources.GetObject("home_y02.Image"), System.Drawing.Image)
        Me.home_y02.Location = New System.Drawing.Point(265, 411)
        Me.home_y02.Name = "home_y02"
        Me.home_y02.Size = New System.Drawing.Size(33, 33)
        Me.home_y02.TabIndex = 105
        Me.home_y02.TabStop = False
        '
        'txt_info
        '
        Me.txt_info.BackColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_info.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_info.Location = New System.Drawing.Point(660, 433)
        Me.txt_info.Multiline = True
        Me.txt_info.Name = "txt_info"
        Me.txt_info.ReadOnly = True
        Me.txt_info.Size = New System.Drawing.Size(279, 86)
        Me.txt_info.TabIndex = 129
        Me.txt_info.Text = "Game idle"
        '
        'btn_cast
        '
        Me.btn_cast.Image = CType(resources.GetObject("btn_cast.Image"), System.Drawing.Image)
        Me.btn_cast.Location = New System.Drawing.Point(736, 537)
        Me.btn_cast.Name = "btn_cast"
        Me.btn_cast.Size = New System.Drawing.Size(125, 26)
        Me.btn_cast.TabIndex = 556
        Me.btn_cast.TabStop = False
        '
        'pctCurrPlayer
        '
        Me.pctCurrPlayer.BackColor = System.Drawing.Color.Transparent
        Me.pctCurrPlayer.Image = CType(resources.GetObject("pctCurrPlayer.Image"), System.Drawing.Image)
        Me.pctCurrPlayer.Location = New System.Drawing.Point(579, 444)
        Me.pctCurrPlayer.Name = "pctCurrPlayer"
        Me.pctCurrPlayer.Size = New System.Drawing.Size(75, 75)
        Me.pctCurrPlayer.TabIndex = 553
        Me.pctCurrPlayer.TabStop = False
        '
        'crown
        '
        Me.crown.BackColor = System.Drawing.Color.Transparent
        Me.crown.Image = CType(resources.GetObject("crown.Image"), System.Drawing.Image)
        Me.crown.Location = New System.Drawing.Point(589, 410)
        Me.crown.Name = "crown"
        Me.crown.Size = New System.Drawing.Size(55, 32)
        Me.crown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.crown.TabIndex = 555
        Me.crown.TabStop = False
        Me.crown.Visible = False
        '
        'Die
        '
        Me.Die.BackColor = System.Drawing.Color.Transparent
        Me.Die.Image = CType(resources.GetObject("Die.Image"), System.Drawing.Image)
        Me.Die.Location = New System.Drawing.Point(686, 533)
        Me.Die.Name = "Die"
        Me.Die.Size = New System.Drawing.Size(40, 40)
        Me.Die.TabIndex = 554
        Me.Die.TabStop = False
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'btn_clear
        '
        Me.btn_clear.Location = New System.Drawing.Point(921, 223)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(24, 9)
        Me.btn_clear.TabIndex = 559
        Me.btn_clear.UseVisualStyleBackColor = True
        '
        'lbl_koptekst
        '
        Me.lbl_koptekst.AutoSize = True
        Me.lbl_koptekst.BackColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lbl_koptekst.Location = New System.Drawing.Point(570, 221)
        Me.lbl_koptekst.Name = "lbl_koptekst"
        Me.lbl_koptekst.Size = New System.Drawing.Size(153, 13)
        Me.lbl_koptekst.TabIndex = 558
        Me.lbl_koptekst.Text = "Game Info, most recent on top:"
        '
        'lst_log
        '
        Me.lst_log.BackColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_log.FormattingEnabled = True
        Me.lst_log.Location = New System.Drawing.Point(569, 234)
        Me.lst_log.Name = "lst_log"
        Me.lst_log.Size = New System.Drawing.Size(376, 186)
        Me.lst_log.TabIndex = 557
        '
        'home_y04
        '
        Me.home_y04.BackColor = System.Drawing.Color.Transparent
        Me.home_y04.Image = CType(resources.GetObject("home_y04.Image"), System.Drawing.Image)
        Me.home_y04.Location = New System.Drawing.Point(265, 345)
        Me.home_y04.Name = "home_y04"
        Me.home_y04.Size = New System.Drawing.Size(33, 33)
        Me.home_y04.TabIndex = 560
        Me.home_y04.TabStop = False
        '
        'home_y03
        '
        Me.home_y03.BackColor = System.Drawing.Color.Transparent
        Me.home_y03.Image = CType(resources.GetObject("home_y03.Image"), System.Drawing.Image)
        Me.home_y03.Location = New System.Drawing.Point(265, 378)
        Me.home_y03.Name = "home_y03"
        Me.home_y03.Size = New System.Drawing.Size(33, 33)
        Me.home_y03.TabIndex = 561
        Me.home_y03.TabStop = False
        '
        'c_g06_y01
        '
        Me.c_g06_y01.BackColor = System.Drawing.Color.Transparent
        Me.c_g06_y01.Image = CType(resources.GetObject("c_g06_y01.Image"), System.Drawing.Image)
        Me.c_g06_y01.Location = New System.Drawing.Point(266, 490)
        Me.c_g06_y01.Name = "c_g06_y01"
        Me.c_g06_y01.Size = New System.Drawing.Size(33, 33)
        Me.c_g06_y01.TabIndex = 562
        Me.c_g06_y01.TabStop = False
        '
        'home_g04
        '
        Me.home_g04.BackColor = System.Drawing.Color.Transparent
        Me.home_g04.Image = CType(resources.GetObject("home_g04.Image"), System.Drawing.Image)
        Me.home_g04.Location = New System.Drawing.Point(267, 260)
        Me.home_g04.Name = "home_g04"
        Me.home_g04.Size = New System.Drawing.Size(33, 33)
        Me.home_g04.TabIndex = 567
        Me.home_g04.TabStop = False
        '
        'home_g01
        '
        Me.home_g01.BackColor = System.Drawing.Color.Transparent
        Me.home_g01.Image = CType(resources.GetObject("home_g01.Image"), System.Drawing.Image)
        Me.home_g01.Location = New System.Drawing.Point(266, 161)
        Me.home_g01.Name = "home_g01"
        Me.home_g01.Size = New System.Drawing.Size(33, 33)
        Me.home_g01.TabIndex = 566
        Me.home_g01.TabStop = False
        '
        'c_g01_y06
        '
        Me.c_g01_y06.BackColor = System.Drawing.Color.Transparent
        Me.c_g01_y06.Image = CType(resources.GetObject("c_g01_y06.Image"), System.Drawing.Image)
        Me.c_g01_y06.Location = New System.Drawing.Point(266, 116)
        Me.c_g01_y06.Name = "c_g01_y06"
        Me.c_g01_y06.Size = New System.Drawing.Size(33, 33)
        Me.c_g01_y06.TabIndex = 565
        Me.c_g01_y06.TabStop = False
        '
        'home_g03
        '
        Me.home_g03.BackColor = System.Drawing.Color.Transparent
        Me.home_g03.Image = CType(resources.GetObject("home_g03.Image"), System.Drawing.Image)
        Me.home_g03.Location = New System.Drawing.Point(266, 227)
        Me.home_g03.Name = "home_g03"
        Me.home_g03.Size = New System.Drawing.Size(33, 33)
        Me.home_g03.TabIndex = 564
        Me.home_g03.TabStop = False
        '
        'home_g02
        '
        Me.home_g02.BackColor = System.Drawing.Color.Transparent
        Me.home_g02.Image = CType(resources.GetObject("home_g02.Image"), System.Drawing.Image)
        Me.home_g02.Location = New System.Drawing.Point(266, 194)
        Me.home_g02.Name = "home_g02"
        Me.home_g02.Size = New System.Drawing.Size(33, 33)
        Me.home_g02.TabIndex = 563
        Me.home_g02.TabStop = False
        '
        'c_g09_y04
        '
        Me.c_g09_y04.BackColor = System.Drawing.Color.Transparent
        Me.c_g09_y04.Location = New System.Drawing.Point(443, 175)
        Me.c_g09_y04.Name = "c_g09_y04"
        Me.c_g09_y04.Size = New System.Drawing.Size(33, 33)
        Me.c_g09_y04.TabIndex = 568
        Me.c_g09_y04.TabStop = False
        '
        'c_g10_y05
        '
        Me.c_g10_y05.BackColor = System.Drawing.Color.Transparent
        Me.c_g10_y05.Location = New System.Drawing.Point(354, 144)
        Me.c_g10_y05.Name = "c_g10_y05"
        Me.c_g10_y05.Size = New System.Drawing.Size(33, 33)
        Me.c_g10_y05.TabIndex = 569
        Me.c_g10_y05.TabStop = False
        '
        'c_g02_y07
        '
        Me.c_g02_y07.BackColor = System.Drawing.Color.Transparent
        Me.c_g02_y07.Location = New System.Drawing.Point(177, 146)
        Me.c_g02_y07.Name = "c_g02_y07"
        Me.c_g02_y07.Size = New System.Drawing.Size(33, 33)
        Me.c_g02_y07.TabIndex = 570
        Me.c_g02_y07.TabStop = False
        '
        'c_g03_y08
        '
        Me.c_g03_y08.BackColor = System.Drawing.Color.Transparent
        Me.c_g03_y08.Location = New System.Drawing.Point(89, 175)
        Me.c_g03_y08.Name = "c_g03_y08"
        Me.c_g03_y08.Size = New System.Drawing.Size(33, 33)
        Me.c_g03_y08.TabIndex = 571
        Me.c_g03_y08.TabStop = False
        '
        'c_g08_y03
        '
        Me.c_g08_y03.BackColor = System.Drawing.Color.Transparent
        Me.c_g08_y03.Location = New System.Drawing.Point(442, 428)
        Me.c_g08_y03.Name = "c_g08_y03"
        Me.c_g08_y03.Size = New System.Drawing.Size(33, 33)
        Me.c_g08_y03.TabIndex = 572
        Me.c_g08_y03.TabStop = False
        '
        'c_g07_y02
        '
        Me.c_g07_y02.BackColor = System.Drawing.Color.Transparent
        Me.c_g07_y02.Location = New System.Drawing.Point(356, 459)
        Me.c_g07_y02.Name = "c_g07_y02"
        Me.c_g07_y02.Size = New System.Drawing.Size(33, 33)
        Me.c_g07_y02.TabIndex = 573
        Me.c_g07_y02.TabStop = False
        '
        'c_g05_y10
        '
        Me.c_g05_y10.BackColor = System.Drawing.Color.Transparent
        Me.c_g05_y10.Location = New System.Drawing.Point(178, 459)
        Me.c_g05_y10.Name = "c_g05_y10"
        Me.c_g05_y10.Size = New System.Drawing.Size(33, 33)
        Me.c_g05_y10.TabIndex = 574
        Me.c_g05_y10.TabStop = False
        '
        'c_g04_y09
        '
        Me.c_g04_y09.BackColor = System.Drawing.Color.Transparent
        Me.c_g04_y09.Location = New System.Drawing.Point(88, 428)
        Me.c_g04_y09.Name = "c_g04_y09"
        Me.c_g04_y09.Size = New System.Drawing.Size(33, 33)
        Me.c_g04_y09.TabIndex = 575
        Me.c_g04_y09.TabStop = False
        '
        'btn_new_game
        '
        Me.btn_new_game.Image = CType(resources.GetObject("btn_new_game.Image"), System.Drawing.Image)
        Me.btn_new_game.Location = New System.Drawing.Point(707, 37)
        Me.btn_new_game.Name = "btn_new_game"
        Me.btn_new_game.Size = New System.Drawing.Size(107, 26)
        Me.btn_new_game.TabIndex = 576
        Me.btn_new_game.TabStop = False
        '
        'pb_temp
        '
        Me.pb_temp.BackColor = System.Drawing.Color.Transparent
        Me.pb_temp.Location = New System.Drawing.Point(573, 37)
        Me.pb_temp.Name = "pb_temp"
        Me.pb_temp.Size = New System.Drawing.Size(33, 33)
        Me.pb_temp.TabIndex = 841
        Me.pb_temp.TabStop = False
        Me.pb_temp.Visible = False
        '
        'focus_kader
        '
        Me.focus_kader.BackColor = System.Drawing.Color.Transparent
        Me.focus_kader.Image = CType(resources.GetObject("focus_kader.Image"), System.Drawing.Image)
        Me.focus_kader.Location = New System.Drawing.Point(621, 37)
        Me.focus_kader.Name = "focus_kader"
        Me.focus_kader.Size = New System.Drawing.Size(33, 33)
        Me.focus_kader.TabIndex = 842
        Me.focus_kader.TabStop = False
        Me.focus_kader.Visible = False
        '
        'move_options
        '
        Me.move_options.BackColor = System.Drawing.Color.Transparent
        Me.move_options.Image = CType(resources.GetObject("move_options.Image"), System.Drawing.Image)
        Me.move_options.Location = New System.Drawing.Point(661, 168)
        Me.move_options.Name = "move_options"
        Me.move_options.Size = New System.Drawing.Size(200, 26)
        Me.move_options.TabIndex = 900
        Me.move_options.TabStop = False
        '
        'focus_rood
        '
        Me.focus_rood.BackColor = System.Drawing.Color.Transparent
        Me.focus_rood.Image = CType(resources.GetObject("focus_rood.Image"), System.Drawing.Image)
        Me.focus_rood.Location = New System.Drawing.Point(661, 37)
        Me.focus_rood.Name = "focus_rood"
        Me.focus_rood.Size = New System.Drawing.Size(33, 33)
        Me.focus_rood.TabIndex = 901
        Me.focus_rood.TabStop = False
        Me.focus_rood.Visible = False
        '
        'MainFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(951, 615)
        Me.Controls.Add(Me.focus_rood)
        Me.Controls.Add(Me.move_options)
        Me.Controls.Add(Me.focus_kader)
        Me.Controls.Add(Me.pb_temp)
        Me.Controls.Add(Me.btn_new_game)
        Me.Controls.Add(Me.c_g04_y09)
        Me.Controls.Add(Me.c_g05_y10)
        Me.Controls.Add(Me.c_g07_y02)
        Me.Controls.Add(Me.c_g08_y03)
        Me.Controls.Add(Me.c_g03_y08)
        Me.Controls.Add(Me.c_g02_y07)
        Me.Controls.Add(Me.c_g10_y05)
        Me.Controls.Add(Me.c_g09_y04)
        Me.Controls.Add(Me.home_g04)
        Me.Controls.Add(Me.home_g01)
        Me.Controls.Add(Me.c_g01_y06)
        Me.Controls.Add(Me.home_g03)
        Me.Controls.Add(Me.home_g02)
        Me.Controls.Add(Me.c_g06_y01)
        Me.Controls.Add(Me.home_y03)
        Me.Controls.Add(Me.home_y04)
        Me.Controls.Add(Me.btn_clear)
        Me.Controls.Add(Me.lbl_koptekst)
        Me.Controls.Add(Me.lst_log)
        Me.Controls.Add(Me.btn_cast)
        Me.Controls.Add(Me.pctCurrPlayer)
        Me.Controls.Add(Me.crown)
        Me.Controls.Add(Me.Die)
        Me.Controls.Add(Me.txt_info)
        Me.Controls.Add(Me.home_y01)
        Me.Controls.Add(Me.home_y02)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.MenuStrip)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pente Grammai"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_y01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_y02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_cast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCurrPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.crown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Die, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_y04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_y03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g06_y01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_g04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_g01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g01_y06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_g03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.home_g02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g09_y04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g10_y05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g02_y07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g03_y08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g08_y03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g07_y02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g05_y10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_g04_y09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_new_game, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_temp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.focus_kader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.move_options, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.focus_rood, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopGame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveCurrentGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadPreviousGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveSavedGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GameRulesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutProfessorIrvingFinkelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfessorFinkelsAgonGameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutAgonTheQueensGuardsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents home_y01 As System.Windows.Forms.PictureBox
    Friend WithEvents home_y02 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_info As System.Windows.Forms.TextBox
    Friend WithEvents btn_cast As System.Windows.Forms.PictureBox
    Friend WithEvents pctCurrPlayer As System.Windows.Forms.PictureBox
    Friend WithEvents crown As System.Windows.Forms.PictureBox
    Friend WithEvents Die As System.Windows.Forms.PictureBox
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents btn_clear As System.Windows.Forms.Button
    Friend WithEvents lbl_koptekst As System.Windows.Forms.Label
    Friend WithEvents lst_log As System.Windows.Forms.ListBox
    Friend WithEvents home_y04 As System.Windows.Forms.PictureBox
    Friend WithEvents home_y03 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g06_y01 As System.Windows.Forms.PictureBox
    Friend WithEvents home_g04 As System.Windows.Forms.PictureBox
    Friend WithEvents home_g01 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g01_y06 As System.Windows.Forms.PictureBox
    Friend WithEvents home_g03 As System.Windows.Forms.PictureBox
    Friend WithEvents home_g02 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g09_y04 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g10_y05 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g02_y07 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g03_y08 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g08_y03 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g07_y02 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g05_y10 As System.Windows.Forms.PictureBox
    Friend WithEvents c_g04_y09 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_new_game As System.Windows.Forms.PictureBox
    Friend WithEvents pb_temp As System.Windows.Forms.PictureBox
    Friend WithEvents focus_kader As System.Windows.Forms.PictureBox
    Friend WithEvents move_options As System.Windows.Forms.PictureBox
    Friend WithEvents focus_rood As System.Windows.Forms.PictureBox
End Class
