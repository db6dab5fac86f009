<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BT_open_img = New System.Windows.Forms.Button()
        Me.TB_nom_fichier = New System.Windows.Forms.TextBox()
        Me.TB_largeur = New System.Windows.Forms.TextBox()
        Me.TB_hauteur = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TB_noir = New System.Windows.Forms.TextBox()
        Me.HS_noir = New System.Windows.Forms.HScrollBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.moyenne = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HS_offset = New System.Windows.Forms.HScrollBar()
        Me.TB_offset = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Aide = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Help = New System.Windows.Forms.TabPage()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RB_Grey = New System.Windows.Forms.RadioButton()
        Me.RB_RGB = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.HS_off_R = New System.Windows.Forms.HScrollBar()
        Me.TB_off_R = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.HS_th_R = New System.Windows.Forms.HScrollBar()
        Me.TB_R = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HS_off_G = New System.Windows.Forms.HScrollBar()
        Me.TB_off_G = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HS_th_G = New System.Windows.Forms.HScrollBar()
        Me.TB_G = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.HS_off_B = New System.Windows.Forms.HScrollBar()
        Me.TB_off_B = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HS_th_B = New System.Windows.Forms.HScrollBar()
        Me.TB_B = New System.Windows.Forms.TextBox()
        Me.Panel_RGB = New System.Windows.Forms.Panel()
        Me.Panel_Grey = New System.Windows.Forms.Panel()
        Me.Pan_moy = New System.Windows.Forms.Panel()
        Me.mB = New System.Windows.Forms.TextBox()
        Me.mG = New System.Windows.Forms.TextBox()
        Me.mR = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Aide.SuspendLayout()
        Me.Help.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_RGB.SuspendLayout()
        Me.Panel_Grey.SuspendLayout()
        Me.Pan_moy.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Files bmp 24bpp|*.bmp"
        '
        'BT_open_img
        '
        Me.BT_open_img.Location = New System.Drawing.Point(15, 53)
        Me.BT_open_img.Name = "BT_open_img"
        Me.BT_open_img.Size = New System.Drawing.Size(86, 25)
        Me.BT_open_img.TabIndex = 0
        Me.BT_open_img.Text = "Open BMP file"
        Me.BT_open_img.UseVisualStyleBackColor = True
        '
        'TB_nom_fichier
        '
        Me.TB_nom_fichier.Location = New System.Drawing.Point(13, 96)
        Me.TB_nom_fichier.Name = "TB_nom_fichier"
        Me.TB_nom_fichier.Size = New System.Drawing.Size(276, 20)
        Me.TB_nom_fichier.TabIndex = 1
        '
        'TB_largeur
        '
        Me.TB_largeur.Location = New System.Drawing.Point(34, 132)
        Me.TB_largeur.Name = "TB_largeur"
        Me.TB_largeur.Size = New System.Drawing.Size(47, 20)
        Me.TB_largeur.TabIndex = 2
        '
        'TB_hauteur
        '
        Me.TB_hauteur.Location = New System.Drawing.Point(123, 132)
        Me.TB_hauteur.Name = "TB_hauteur"
        Me.TB_hauteur.Size = New System.Drawing.Size(47, 20)
        Me.TB_hauteur.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(308, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1169, 854)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'TB_noir
        '
        Me.TB_noir.Location = New System.Drawing.Point(254, 5)
        Me.TB_noir.Name = "TB_noir"
        Me.TB_noir.Size = New System.Drawing.Size(33, 20)
        Me.TB_noir.TabIndex = 10
        Me.TB_noir.Text = "10"
        '
        'HS_noir
        '
        Me.HS_noir.Location = New System.Drawing.Point(74, 7)
        Me.HS_noir.Maximum = 209
        Me.HS_noir.Minimum = 1
        Me.HS_noir.Name = "HS_noir"
        Me.HS_noir.Size = New System.Drawing.Size(166, 15)
        Me.HS_noir.TabIndex = 13
        Me.HS_noir.Value = 10
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(44, 400)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Process"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "W"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(104, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "H"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(216, 134)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox1.TabIndex = 18
        Me.CheckBox1.Text = "Full image"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoSize = True
        Me.Panel1.Location = New System.Drawing.Point(305, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1175, 860)
        Me.Panel1.TabIndex = 19
        '
        'moyenne
        '
        Me.moyenne.BackColor = System.Drawing.SystemColors.InfoText
        Me.moyenne.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.moyenne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.moyenne.ForeColor = System.Drawing.Color.LightGray
        Me.moyenne.Location = New System.Drawing.Point(0, 0)
        Me.moyenne.Name = "moyenne"
        Me.moyenne.Size = New System.Drawing.Size(77, 13)
        Me.moyenne.TabIndex = 22
        Me.moyenne.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Threshold"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Offset"
        '
        'HS_offset
        '
        Me.HS_offset.Location = New System.Drawing.Point(74, 31)
        Me.HS_offset.Maximum = 209
        Me.HS_offset.Minimum = 1
        Me.HS_offset.Name = "HS_offset"
        Me.HS_offset.Size = New System.Drawing.Size(166, 15)
        Me.HS_offset.TabIndex = 26
        Me.HS_offset.Value = 10
        '
        'TB_offset
        '
        Me.TB_offset.Location = New System.Drawing.Point(254, 29)
        Me.TB_offset.Name = "TB_offset"
        Me.TB_offset.Size = New System.Drawing.Size(33, 20)
        Me.TB_offset.TabIndex = 25
        Me.TB_offset.Text = "10"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(203, 400)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(86, 25)
        Me.Button2.TabIndex = 28
        Me.Button2.Text = "Save BMP file"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Files bmp 24bpp|*.bmp"
        Me.SaveFileDialog1.ValidateNames = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Aide)
        Me.TabControl1.Controls.Add(Me.Help)
        Me.TabControl1.Location = New System.Drawing.Point(10, 576)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(282, 248)
        Me.TabControl1.TabIndex = 29
        '
        'Aide
        '
        Me.Aide.Controls.Add(Me.TextBox1)
        Me.Aide.Location = New System.Drawing.Point(4, 22)
        Me.Aide.Name = "Aide"
        Me.Aide.Padding = New System.Windows.Forms.Padding(3)
        Me.Aide.Size = New System.Drawing.Size(274, 222)
        Me.Aide.TabIndex = 0
        Me.Aide.Text = " Aide "
        Me.Aide.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(10, 6)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(258, 207)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'Help
        '
        Me.Help.Controls.Add(Me.TextBox2)
        Me.Help.Location = New System.Drawing.Point(4, 22)
        Me.Help.Name = "Help"
        Me.Help.Padding = New System.Windows.Forms.Padding(3)
        Me.Help.Size = New System.Drawing.Size(274, 222)
        Me.Help.TabIndex = 1
        Me.Help.Text = " Help "
        Me.Help.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Location = New System.Drawing.Point(9, 6)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(258, 301)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Text = resources.GetString("TextBox2.Text")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Location = New System.Drawing.Point(2, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(302, 15)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Astrophoto - Horizontal and Vertical  Pattern Removing"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(241, 545)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(47, 25)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(21, 177)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton1.TabIndex = 32
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Horizontal"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(117, 177)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton2.TabIndex = 33
        Me.RadioButton2.Text = "Vertical"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RB_Grey
        '
        Me.RB_Grey.AutoSize = True
        Me.RB_Grey.Location = New System.Drawing.Point(64, 8)
        Me.RB_Grey.Name = "RB_Grey"
        Me.RB_Grey.Size = New System.Drawing.Size(47, 17)
        Me.RB_Grey.TabIndex = 35
        Me.RB_Grey.Text = "Grey"
        Me.RB_Grey.UseVisualStyleBackColor = True
        '
        'RB_RGB
        '
        Me.RB_RGB.AutoSize = True
        Me.RB_RGB.Checked = True
        Me.RB_RGB.Location = New System.Drawing.Point(10, 8)
        Me.RB_RGB.Name = "RB_RGB"
        Me.RB_RGB.Size = New System.Drawing.Size(48, 17)
        Me.RB_RGB.TabIndex = 34
        Me.RB_RGB.TabStop = True
        Me.RB_RGB.Text = "RGB"
        Me.RB_RGB.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RB_RGB)
        Me.Panel2.Controls.Add(Me.RB_Grey)
        Me.Panel2.Location = New System.Drawing.Point(136, 50)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(122, 32)
        Me.Panel2.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(28, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Offset"
        '
        'HS_off_R
        '
        Me.HS_off_R.Location = New System.Drawing.Point(75, 32)
        Me.HS_off_R.Maximum = 209
        Me.HS_off_R.Minimum = 1
        Me.HS_off_R.Name = "HS_off_R"
        Me.HS_off_R.Size = New System.Drawing.Size(166, 15)
        Me.HS_off_R.TabIndex = 41
        Me.HS_off_R.Value = 10
        '
        'TB_off_R
        '
        Me.TB_off_R.Location = New System.Drawing.Point(255, 30)
        Me.TB_off_R.Name = "TB_off_R"
        Me.TB_off_R.Size = New System.Drawing.Size(33, 20)
        Me.TB_off_R.TabIndex = 40
        Me.TB_off_R.Text = "10"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(9, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Threshold"
        '
        'HS_th_R
        '
        Me.HS_th_R.Location = New System.Drawing.Point(75, 8)
        Me.HS_th_R.Maximum = 209
        Me.HS_th_R.Minimum = 1
        Me.HS_th_R.Name = "HS_th_R"
        Me.HS_th_R.Size = New System.Drawing.Size(166, 15)
        Me.HS_th_R.TabIndex = 38
        Me.HS_th_R.Value = 10
        '
        'TB_R
        '
        Me.TB_R.Location = New System.Drawing.Point(255, 6)
        Me.TB_R.Name = "TB_R"
        Me.TB_R.Size = New System.Drawing.Size(33, 20)
        Me.TB_R.TabIndex = 37
        Me.TB_R.Text = "10"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(28, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Offset"
        '
        'HS_off_G
        '
        Me.HS_off_G.Location = New System.Drawing.Point(75, 92)
        Me.HS_off_G.Maximum = 209
        Me.HS_off_G.Minimum = 1
        Me.HS_off_G.Name = "HS_off_G"
        Me.HS_off_G.Size = New System.Drawing.Size(166, 15)
        Me.HS_off_G.TabIndex = 47
        Me.HS_off_G.Value = 10
        '
        'TB_off_G
        '
        Me.TB_off_G.Location = New System.Drawing.Point(255, 90)
        Me.TB_off_G.Name = "TB_off_G"
        Me.TB_off_G.Size = New System.Drawing.Size(33, 20)
        Me.TB_off_G.TabIndex = 46
        Me.TB_off_G.Text = "10"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Green
        Me.Label9.Location = New System.Drawing.Point(9, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "Threshold"
        '
        'HS_th_G
        '
        Me.HS_th_G.Location = New System.Drawing.Point(75, 68)
        Me.HS_th_G.Maximum = 209
        Me.HS_th_G.Minimum = 1
        Me.HS_th_G.Name = "HS_th_G"
        Me.HS_th_G.Size = New System.Drawing.Size(166, 15)
        Me.HS_th_G.TabIndex = 44
        Me.HS_th_G.Value = 10
        '
        'TB_G
        '
        Me.TB_G.Location = New System.Drawing.Point(255, 66)
        Me.TB_G.Name = "TB_G"
        Me.TB_G.Size = New System.Drawing.Size(33, 20)
        Me.TB_G.TabIndex = 43
        Me.TB_G.Text = "10"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(28, 153)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "Offset"
        '
        'HS_off_B
        '
        Me.HS_off_B.Location = New System.Drawing.Point(75, 152)
        Me.HS_off_B.Maximum = 209
        Me.HS_off_B.Minimum = 1
        Me.HS_off_B.Name = "HS_off_B"
        Me.HS_off_B.Size = New System.Drawing.Size(166, 15)
        Me.HS_off_B.TabIndex = 53
        Me.HS_off_B.Value = 10
        '
        'TB_off_B
        '
        Me.TB_off_B.Location = New System.Drawing.Point(255, 150)
        Me.TB_off_B.Name = "TB_off_B"
        Me.TB_off_B.Size = New System.Drawing.Size(33, 20)
        Me.TB_off_B.TabIndex = 52
        Me.TB_off_B.Text = "10"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(9, 129)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 51
        Me.Label11.Text = "Threshold"
        '
        'HS_th_B
        '
        Me.HS_th_B.Location = New System.Drawing.Point(75, 128)
        Me.HS_th_B.Maximum = 209
        Me.HS_th_B.Minimum = 1
        Me.HS_th_B.Name = "HS_th_B"
        Me.HS_th_B.Size = New System.Drawing.Size(166, 15)
        Me.HS_th_B.TabIndex = 50
        Me.HS_th_B.Value = 10
        '
        'TB_B
        '
        Me.TB_B.Location = New System.Drawing.Point(255, 126)
        Me.TB_B.Name = "TB_B"
        Me.TB_B.Size = New System.Drawing.Size(33, 20)
        Me.TB_B.TabIndex = 49
        Me.TB_B.Text = "10"
        '
        'Panel_RGB
        '
        Me.Panel_RGB.Controls.Add(Me.HS_th_R)
        Me.Panel_RGB.Controls.Add(Me.Label10)
        Me.Panel_RGB.Controls.Add(Me.TB_R)
        Me.Panel_RGB.Controls.Add(Me.HS_off_B)
        Me.Panel_RGB.Controls.Add(Me.Label7)
        Me.Panel_RGB.Controls.Add(Me.TB_off_B)
        Me.Panel_RGB.Controls.Add(Me.TB_off_R)
        Me.Panel_RGB.Controls.Add(Me.Label11)
        Me.Panel_RGB.Controls.Add(Me.HS_off_R)
        Me.Panel_RGB.Controls.Add(Me.HS_th_B)
        Me.Panel_RGB.Controls.Add(Me.Label6)
        Me.Panel_RGB.Controls.Add(Me.TB_B)
        Me.Panel_RGB.Controls.Add(Me.TB_G)
        Me.Panel_RGB.Controls.Add(Me.Label8)
        Me.Panel_RGB.Controls.Add(Me.HS_th_G)
        Me.Panel_RGB.Controls.Add(Me.HS_off_G)
        Me.Panel_RGB.Controls.Add(Me.Label9)
        Me.Panel_RGB.Controls.Add(Me.TB_off_G)
        Me.Panel_RGB.Location = New System.Drawing.Point(0, 208)
        Me.Panel_RGB.Name = "Panel_RGB"
        Me.Panel_RGB.Size = New System.Drawing.Size(294, 176)
        Me.Panel_RGB.TabIndex = 55
        '
        'Panel_Grey
        '
        Me.Panel_Grey.Controls.Add(Me.HS_noir)
        Me.Panel_Grey.Controls.Add(Me.TB_noir)
        Me.Panel_Grey.Controls.Add(Me.Label4)
        Me.Panel_Grey.Controls.Add(Me.TB_offset)
        Me.Panel_Grey.Controls.Add(Me.HS_offset)
        Me.Panel_Grey.Controls.Add(Me.Label3)
        Me.Panel_Grey.Location = New System.Drawing.Point(1, 209)
        Me.Panel_Grey.Name = "Panel_Grey"
        Me.Panel_Grey.Size = New System.Drawing.Size(301, 60)
        Me.Panel_Grey.TabIndex = 56
        '
        'Pan_moy
        '
        Me.Pan_moy.BackColor = System.Drawing.Color.Transparent
        Me.Pan_moy.Controls.Add(Me.mB)
        Me.Pan_moy.Controls.Add(Me.mG)
        Me.Pan_moy.Controls.Add(Me.mR)
        Me.Pan_moy.Controls.Add(Me.moyenne)
        Me.Pan_moy.ForeColor = System.Drawing.Color.Black
        Me.Pan_moy.Location = New System.Drawing.Point(200, 157)
        Me.Pan_moy.Margin = New System.Windows.Forms.Padding(0)
        Me.Pan_moy.Name = "Pan_moy"
        Me.Pan_moy.Size = New System.Drawing.Size(75, 26)
        Me.Pan_moy.TabIndex = 57
        Me.Pan_moy.Visible = False
        '
        'mB
        '
        Me.mB.BackColor = System.Drawing.SystemColors.InfoText
        Me.mB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mB.ForeColor = System.Drawing.Color.Blue
        Me.mB.Location = New System.Drawing.Point(50, 13)
        Me.mB.Name = "mB"
        Me.mB.Size = New System.Drawing.Size(25, 13)
        Me.mB.TabIndex = 25
        Me.mB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mG
        '
        Me.mG.BackColor = System.Drawing.SystemColors.InfoText
        Me.mG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mG.ForeColor = System.Drawing.Color.LimeGreen
        Me.mG.Location = New System.Drawing.Point(25, 13)
        Me.mG.Name = "mG"
        Me.mG.Size = New System.Drawing.Size(25, 13)
        Me.mG.TabIndex = 24
        Me.mG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mR
        '
        Me.mR.BackColor = System.Drawing.SystemColors.InfoText
        Me.mR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mR.ForeColor = System.Drawing.Color.Red
        Me.mR.Location = New System.Drawing.Point(0, 13)
        Me.mR.Name = "mR"
        Me.mR.Size = New System.Drawing.Size(25, 13)
        Me.mR.TabIndex = 23
        Me.mR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1492, 873)
        Me.Controls.Add(Me.Pan_moy)
        Me.Controls.Add(Me.Panel_RGB)
        Me.Controls.Add(Me.Panel_Grey)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TB_hauteur)
        Me.Controls.Add(Me.TB_largeur)
        Me.Controls.Add(Me.TB_nom_fichier)
        Me.Controls.Add(Me.BT_open_img)
        Me.Name = "Form1"
        Me.Text = "  Alex Martin  -  2016"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Aide.ResumeLayout(False)
        Me.Aide.PerformLayout()
        Me.Help.ResumeLayout(False)
        Me.Help.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel_RGB.ResumeLayout(False)
        Me.Panel_RGB.PerformLayout()
        Me.Panel_Grey.ResumeLayout(False)
        Me.Panel_Grey.PerformLayout()
        Me.Pan_moy.ResumeLayout(False)
        Me.Pan_moy.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BT_open_img As System.Windows.Forms.Button
    Friend WithEvents TB_nom_fichier As System.Windows.Forms.TextBox
    Friend WithEvents TB_largeur As System.Windows.Forms.TextBox
    Friend WithEvents TB_hauteur As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TB_noir As System.Windows.Forms.TextBox
    Friend WithEvents HS_noir As System.Windows.Forms.HScrollBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents moyenne As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HS_offset As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_offset As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Aide As System.Windows.Forms.TabPage
    Friend WithEvents Help As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Grey As System.Windows.Forms.RadioButton
    Friend WithEvents RB_RGB As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents HS_off_R As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_off_R As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HS_th_R As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_R As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents HS_off_G As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_off_G As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HS_th_G As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_G As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents HS_off_B As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_off_B As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents HS_th_B As System.Windows.Forms.HScrollBar
    Friend WithEvents TB_B As System.Windows.Forms.TextBox
    Friend WithEvents Panel_RGB As System.Windows.Forms.Panel
    Friend WithEvents Panel_Grey As System.Windows.Forms.Panel
    Friend WithEvents Pan_moy As System.Windows.Forms.Panel
    Friend WithEvents mG As System.Windows.Forms.TextBox
    Friend WithEvents mR As System.Windows.Forms.TextBox
    Friend WithEvents mB As System.Windows.Forms.TextBox

End Class
