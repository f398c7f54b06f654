<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class graphics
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(graphics))
        Me.Blank = New System.Windows.Forms.PictureBox()
        Me.pb_help_gotfocus = New System.Windows.Forms.PictureBox()
        Me.pb_help = New System.Windows.Forms.PictureBox()
        Me.Een = New System.Windows.Forms.PictureBox()
        Me.Twee = New System.Windows.Forms.PictureBox()
        Me.Drie = New System.Windows.Forms.PictureBox()
        Me.Vier = New System.Windows.Forms.PictureBox()
        Me.Vijf = New System.Windows.Forms.PictureBox()
        Me.Zes = New System.Windows.Forms.PictureBox()
        Me.Die = New System.Windows.Forms.PictureBox()
        Me.pb_reset_game_gotfocus = New System.Windows.Forms.PictureBox()
        Me.pb_reset_game_inactive = New System.Windows.Forms.PictureBox()
        Me.pb_reset_game_active = New System.Windows.Forms.PictureBox()
        Me.pb_new_game_gotfocus = New System.Windows.Forms.PictureBox()
        Me.pb_new_game_active = New System.Windows.Forms.PictureBox()
        Me.pb_cast_gotfocus = New System.Windows.Forms.PictureBox()
        Me.pb_cast_disabled = New System.Windows.Forms.PictureBox()
        Me.pb_cast_enabled = New System.Windows.Forms.PictureBox()
        Me.pb_grey = New System.Windows.Forms.PictureBox()
        Me.pb_green = New System.Windows.Forms.PictureBox()
        Me.pb_yellow = New System.Windows.Forms.PictureBox()
        Me.green_33 = New System.Windows.Forms.PictureBox()
        Me.yellow_33 = New System.Windows.Forms.PictureBox()
        Me.moves_enabled = New System.Windows.Forms.PictureBox()
        Me.moves_gotfocus = New System.Windows.Forms.PictureBox()
        Me.moves_disabled = New System.Windows.Forms.PictureBox()
        CType(Me.Blank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_help_gotfocus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_help, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Een, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Twee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Drie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vijf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Die, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_reset_game_gotfocus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_reset_game_inactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_reset_game_active, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_new_game_gotfocus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_new_game_active, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_cast_gotfocus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_cast_disabled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_cast_enabled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_grey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_green, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_yellow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.green_33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yellow_33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.moves_enabled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.moves_gotfocus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.moves_disabled, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Blank
        '
        Me.Blank.BackColor = System.Drawing.Color.Transparent
        Me.Blank.Image = CType(resources.GetObject("Blank.Image"), System.Drawing.Image)
        Me.Blank.Location = New System.Drawing.Point(112, 185)
        Me.Blank.Name = "Blank"
        Me.Blank.Size = New System.Drawing.Size(40, 40)
        Me.Blank.TabIndex = 478
        Me.Blank.TabStop = False
        '
        'pb_help_gotfocus
        '
        Me.pb_help_gotfocus.BackColor = System.Drawing.Color.Transparent
        Me.pb_help_gotfocus.Image = CType(resources.GetObject("pb_help_gotfocus.Image"), System.Drawing.Image)
        Me.pb_help_gotfocus.Location = New System.Drawing.Point(558, 210)
        Me.pb_help_gotfocus.Name = "pb_help_gotfocus"
        Me.pb_help_gotfocus.Size = New System.Drawing.Size(32, 18)
        Me.pb_help_gotfocus.TabIndex = 477
        Me.pb_help_gotfocus.TabStop = False
        '
        'pb_help
        '
        Me.pb_help.BackColor = System.Drawing.Color.Transparent
        Me.pb_help.Image = CType(resources.GetObject("pb_help.Image"), System.Drawing.Image)
        Me.pb_help.Location = New System.Drawing.Point(558, 186)
        Me.pb_help.Name = "pb_help"
        Me.pb_help.Size = New System.Drawing.Size(32, 18)
        Me.pb_help.TabIndex = 476
        Me.pb_help.TabStop = False
        '
        'Een
        '
        Me.Een.BackColor = System.Drawing.Color.Transparent
        Me.Een.Image = CType(resources.GetObject("Een.Image"), System.Drawing.Image)
        Me.Een.Location = New System.Drawing.Point(217, 186)
        Me.Een.Name = "Een"
        Me.Een.Size = New System.Drawing.Size(40, 40)
        Me.Een.TabIndex = 475
        Me.Een.TabStop = False
        '
        'Twee
        '
        Me.Twee.BackColor = System.Drawing.Color.Transparent
        Me.Twee.Image = CType(resources.GetObject("Twee.Image"), System.Drawing.Image)
        Me.Twee.Location = New System.Drawing.Point(275, 186)
        Me.Twee.Name = "Twee"
        Me.Twee.Size = New System.Drawing.Size(40, 40)
        Me.Twee.TabIndex = 474
        Me.Twee.TabStop = False
        '
        'Drie
        '
        Me.Drie.BackColor = System.Drawing.Color.Transparent
        Me.Drie.Image = CType(resources.GetObject("Drie.Image"), System.Drawing.Image)
        Me.Drie.Location = New System.Drawing.Point(333, 186)
        Me.Drie.Name = "Drie"
        Me.Drie.Size = New System.Drawing.Size(40, 40)
        Me.Drie.TabIndex = 473
        Me.Drie.TabStop = False
        '
        'Vier
        '
        Me.Vier.BackColor = System.Drawing.Color.Transparent
        Me.Vier.Image = CType(resources.GetObject("Vier.Image"), System.Drawing.Image)
        Me.Vier.Location = New System.Drawing.Point(393, 186)
        Me.Vier.Name = "Vier"
        Me.Vier.Size = New System.Drawing.Size(40, 40)
        Me.Vier.TabIndex = 472
        Me.Vier.TabStop = False
        '
        'Vijf
        '
        Me.Vijf.BackColor = System.Drawing.Color.Transparent
        Me.Vijf.Image = CType(resources.GetObject("Vijf.Image"), System.Drawing.Image)
        Me.Vijf.Location = New System.Drawing.Point(446, 186)
        Me.Vijf.Name = "Vijf"
        Me.Vijf.Size = New System.Drawing.Size(40, 40)
        Me.Vijf.TabIndex = 471
        Me.Vijf.TabStop = False
        '
        'Zes
        '
        Me.Zes.BackColor = System.Drawing.Color.Transparent
        Me.Zes.Image = CType(resources.GetObject("Zes.Image"), System.Drawing.Image)
        Me.Zes.Location = New System.Drawing.Point(503, 186)
        Me.Zes.Name = "Zes"
        Me.Zes.Size = New System.Drawing.Size(40, 40)
        Me.Zes.TabIndex = 470
        Me.Zes.TabStop = False
        '
        'Die
        '
        Me.Die.BackColor = System.Drawing.Color.Transparent
        Me.Die.Image = CType(resources.GetObject("Die.Image"), System.Drawing.Image)
        Me.Die.Location = New System.Drawing.Point(160, 186)
        Me.Die.Name = "Die"
        Me.Die.Size = New System.Drawing.Size(40, 40)
        Me.Die.TabIndex = 469
        Me.Die.TabStop = False
        '
        'pb_reset_game_gotfocus
        '
        Me.pb_reset_game_gotfocus.Image = CType(resources.GetObject("pb_reset_game_gotfocus.Image"), System.Drawing.Image)
        Me.pb_reset_game_gotfocus.Location = New System.Drawing.Point(24, 148)
        Me.pb_reset_game_gotfocus.Name = "pb_reset_game_gotfocus"
        Me.pb_reset_game_gotfocus.Size = New System.Drawing.Size(107, 26)
        Me.pb_reset_game_gotfocus.TabIndex = 468
        Me.pb_reset_game_gotfocus.TabStop = False
        '
        'pb_reset_game_inactive
        '
        Me.pb_reset_game_inactive.Image = CType(resources.GetObject("pb_reset_game_inactive.Image"), System.Drawing.Image)
        Me.pb_reset_game_inactive.Location = New System.Drawing.Point(24, 84)
        Me.pb_reset_game_inactive.Name = "pb_reset_game_inactive"
        Me.pb_reset_game_inactive.Size = New System.Drawing.Size(107, 26)
        Me.pb_reset_game_inactive.TabIndex = 467
        Me.pb_reset_game_inactive.TabStop = False
        '
        'pb_reset_game_active
        '
        Me.pb_reset_game_active.Image = CType(resources.GetObject("pb_reset_game_active.Image"), System.Drawing.Image)
        Me.pb_reset_game_active.Location = New System.Drawing.Point(24, 116)
        Me.pb_reset_game_active.Name = "pb_reset_game_active"
        Me.pb_reset_game_active.Size = New System.Drawing.Size(107, 26)
        Me.pb_reset_game_active.TabIndex = 466
        Me.pb_reset_game_active.TabStop = False
        '
        'pb_new_game_gotfocus
        '
        Me.pb_new_game_gotfocus.Image = CType(resources.GetObject("pb_new_game_gotfocus.Image"), System.Drawing.Image)
        Me.pb_new_game_gotfocus.Location = New System.Drawing.Point(160, 84)
        Me.pb_new_game_gotfocus.Name = "pb_new_game_gotfocus"
        Me.pb_new_game_gotfocus.Size = New System.Drawing.Size(107, 26)
        Me.pb_new_game_gotfocus.TabIndex = 465
        Me.pb_new_game_gotfocus.TabStop = False
        '
        'pb_new_game_active
        '
        Me.pb_new_game_active.Image = CType(resources.GetObject("pb_new_game_active.Image"), System.Drawing.Image)
        Me.pb_new_game_active.Location = New System.Drawing.Point(160, 116)
        Me.pb_new_game_active.Name = "pb_new_game_active"
        Me.pb_new_game_active.Size = New System.Drawing.Size(107, 26)
        Me.pb_new_game_active.TabIndex = 464
        Me.pb_new_game_active.TabStop = False
        '
        'pb_cast_gotfocus
        '
        Me.pb_cast_gotfocus.Image = CType(resources.GetObject("pb_cast_gotfocus.Image"), System.Drawing.Image)
        Me.pb_cast_gotfocus.Location = New System.Drawing.Point(177, 30)
        Me.pb_cast_gotfocus.Name = "pb_cast_gotfocus"
        Me.pb_cast_gotfocus.Size = New System.Drawing.Size(125, 26)
        Me.pb_cast_gotfocus.TabIndex = 463
        Me.pb_cast_gotfocus.TabStop = False
        '
        'pb_cast_disabled
        '
        Me.pb_cast_disabled.Image = CType(resources.GetObject("pb_cast_disabled.Image"), System.Drawing.Image)
        Me.pb_cast_disabled.Location = New System.Drawing.Point(308, 30)
        Me.pb_cast_disabled.Name = "pb_cast_disabled"
        Me.pb_cast_disabled.Size = New System.Drawing.Size(125, 26)
        Me.pb_cast_disabled.TabIndex = 462
        Me.pb_cast_disabled.TabStop = False
        '
        'pb_cast_enabled
        '
        Me.pb_cast_enabled.Image = CType(resources.GetObject("pb_cast_enabled.Image"), System.Drawing.Image)
        Me.pb_cast_enabled.Location = New System.Drawing.Point(46, 30)
        Me.pb_cast_enabled.Name = "pb_cast_enabled"
        Me.pb_cast_enabled.Size = New System.Drawing.Size(125, 26)
        Me.pb_cast_enabled.TabIndex = 461
        Me.pb_cast_enabled.TabStop = False
        '
        'pb_grey
        '
        Me.pb_grey.BackColor = System.Drawing.Color.Transparent
        Me.pb_grey.Image = CType(resources.GetObject("pb_grey.Image"), System.Drawing.Image)
        Me.pb_grey.Location = New System.Drawing.Point(275, 84)
        Me.pb_grey.Name = "pb_grey"
        Me.pb_grey.Size = New System.Drawing.Size(75, 75)
        Me.pb_grey.TabIndex = 554
        Me.pb_grey.TabStop = False
        '
        'pb_green
        '
        Me.pb_green.BackColor = System.Drawing.Color.Transparent
        Me.pb_green.Image = CType(resources.GetObject("pb_green.Image"), System.Drawing.Image)
        Me.pb_green.Location = New System.Drawing.Point(358, 84)
        Me.pb_green.Name = "pb_green"
        Me.pb_green.Size = New System.Drawing.Size(75, 75)
        Me.pb_green.TabIndex = 555
        Me.pb_green.TabStop = False
        '
        'pb_yellow
        '
        Me.pb_yellow.BackColor = System.Drawing.Color.Transparent
        Me.pb_yellow.Image = CType(resources.GetObject("pb_yellow.Image"), System.Drawing.Image)
        Me.pb_yellow.Location = New System.Drawing.Point(446, 84)
        Me.pb_yellow.Name = "pb_yellow"
        Me.pb_yellow.Size = New System.Drawing.Size(75, 75)
        Me.pb_yellow.TabIndex = 556
        Me.pb_yellow.TabStop = False
        '
        'green_33
        '
        Me.green_33.BackColor = System.Drawing.Color.Transparent
        Me.green_33.Image = CType(resources.GetObject("green_33.Image"), System.Drawing.Image)
        Me.green_33.Location = New System.Drawing.Point(557, 30)
        Me.green_33.Name = "green_33"
        Me.green_33.Size = New System.Drawing.Size(33, 33)
        Me.green_33.TabIndex = 569
        Me.green_33.TabStop = False
        '
        'yellow_33
        '
        Me.yellow_33.BackColor = System.Drawing.Color.Transparent
        Me.yellow_33.Image = CType(resources.GetObject("yellow_33.Image"), System.Drawing.Image)
        Me.yellow_33.Location = New System.Drawing.Point(555, 115)
        Me.yellow_33.Name = "yellow_33"
        Me.yellow_33.Size = New System.Drawing.Size(33, 33)
        Me.yellow_33.TabIndex = 568
        Me.yellow_33.TabStop = False
        '
        'moves_enabled
        '
        Me.moves_enabled.BackColor = System.Drawing.Color.Transparent
        Me.moves_enabled.Image = CType(resources.GetObject("moves_enabled.Image"), System.Drawing.Image)
        Me.moves_enabled.Location = New System.Drawing.Point(82, 246)
        Me.moves_enabled.Name = "moves_enabled"
        Me.moves_enabled.Size = New System.Drawing.Size(200, 26)
        Me.moves_enabled.TabIndex = 770
        Me.moves_enabled.TabStop = False
        '
        'moves_gotfocus
        '
        Me.moves_gotfocus.BackColor = System.Drawing.Color.Transparent
        Me.moves_gotfocus.Image = CType(resources.GetObject("moves_gotfocus.Image"), System.Drawing.Image)
        Me.moves_gotfocus.Location = New System.Drawing.Point(82, 278)
        Me.moves_gotfocus.Name = "moves_gotfocus"
        Me.moves_gotfocus.Size = New System.Drawing.Size(200, 26)
        Me.moves_gotfocus.TabIndex = 769
        Me.moves_gotfocus.TabStop = False
        '
        'moves_disabled
        '
        Me.moves_disabled.BackColor = System.Drawing.Color.Transparent
        Me.moves_disabled.Image = CType(resources.GetObject("moves_disabled.Image"), System.Drawing.Image)
        Me.moves_disabled.Location = New System.Drawing.Point(82, 310)
        Me.moves_disabled.Name = "moves_disabled"
        Me.moves_disabled.Size = New System.Drawing.Size(200, 26)
        Me.moves_disabled.TabIndex = 768
        Me.moves_disabled.TabStop = False
        '
        'graphics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 353)
        Me.Controls.Add(Me.moves_enabled)
        Me.Controls.Add(Me.moves_gotfocus)
        Me.Controls.Add(Me.moves_disabled)
        Me.Controls.Add(Me.green_33)
        Me.Controls.Add(Me.yellow_33)
        Me.Controls.Add(Me.pb_yellow)
        Me.Controls.Add(Me.pb_green)
        Me.Controls.Add(Me.pb_grey)
        Me.Controls.Add(Me.Blank)
        Me.Controls.Add(Me.pb_help_gotfocus)
        Me.Controls.Add(Me.pb_help)
        Me.Controls.Add(Me.Een)
        Me.Controls.Add(Me.Twee)
        Me.Controls.Add(Me.Drie)
        Me.Controls.Add(Me.Vier)
        Me.Controls.Add(Me.Vijf)
        Me.Controls.Add(Me.Zes)
        Me.Controls.Add(Me.Die)
        Me.Controls.Add(Me.pb_reset_game_gotfocus)
        Me.Controls.Add(Me.pb_reset_game_inactive)
        Me.Controls.Add(Me.pb_reset_game_active)
        Me.Controls.Add(Me.pb_new_game_gotfocus)
        Me.Controls.Add(Me.pb_new_game_active)
        Me.Controls.Add(Me.pb_cast_gotfocus)
        Me.Controls.Add(Me.pb_cast_disabled)
        Me.Controls.Add(Me.pb_cast_enabled)
        Me.Name = "graphics"
        Me.Text = "graphics"
        CType(Me.Blank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_help_gotfocus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_help, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Een, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Twee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Drie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vijf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Die, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_reset_game_gotfocus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_reset_game_inactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_reset_game_active, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_new_game_gotfocus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_new_game_active, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_cast_gotfocus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_cast_disabled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_cast_enabled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_grey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_green, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_yellow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.green_33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yellow_33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.moves_enabled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.moves_gotfocus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.moves_disabled, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Blank As PictureBox
    Friend WithEvents pb_help_gotfocus As PictureBox
    Friend WithEvents pb_help As PictureBox
    Friend WithEvents Een As PictureBox
    Friend WithEvents Twee As PictureBox
    Friend WithEvents Drie As PictureBox
    Friend WithEvents Vier As PictureBox
    Friend WithEvents Vijf As PictureBox
    Friend WithEvents Zes As PictureBox
    Friend WithEvents Die As PictureBox
    Friend WithEvents pb_reset_game_gotfocus As PictureBox
    Friend WithEvents pb_reset_game_inactive As PictureBox
    Friend WithEvents pb_reset_game_active As PictureBox
    Friend WithEvents pb_new_game_gotfocus As PictureBox
    Friend WithEvents pb_new_game_active As PictureBox
    Friend WithEvents pb_cast_gotfocus As PictureBox
    Friend WithEvents pb_cast_disabled As PictureBox
    Friend WithEvents pb_cast_enabled As PictureBox
    Friend WithEvents pb_grey As PictureBox
    Friend WithEvents pb_green As PictureBox
    Friend WithEvents pb_yellow As PictureBox
    Friend WithEvents green_33 As PictureBox
    Friend WithEvents yellow_33 As PictureBox
    Friend WithEvents moves_enabled As PictureBox
    Friend WithEvents moves_gotfocus As PictureBox
    Friend WithEvents moves_disabled As PictureBox
End Class
