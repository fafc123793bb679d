<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Mojiinp = New System.Windows.Forms.TextBox()
        Me.Okbtn = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Endd = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mjpast = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gzsave = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gzcopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mjkazari = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mjk0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mjk1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mjk3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mjk2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fontszinp = New System.Windows.Forms.NumericUpDown()
        Me.Boldbtn = New System.Windows.Forms.Button()
        Me.Italicbtn = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Clrbtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Gzsize = New System.Windows.Forms.Label()
        Me.setumei = New System.Windows.Forms.Label()
        Me.Tgkbtn = New System.Windows.Forms.Button()
        Me.Ykgbtn = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Textr = New System.Windows.Forms.TextBox()
        Me.Textg = New System.Windows.Forms.TextBox()
        Me.Textb = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Makecolor = New System.Windows.Forms.PictureBox()
        Me.Rincolor = New System.Windows.Forms.PictureBox()
        Me.Bkcolor = New System.Windows.Forms.PictureBox()
        Me.Mojicolor = New System.Windows.Forms.PictureBox()
        Me.Iromenu = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Futosacng = New System.Windows.Forms.NumericUpDown()
        Me.ButtonEx1 = New Mojimake.ButtonEx()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Fontszinp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Makecolor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rincolor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bkcolor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mojicolor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Iromenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Futosacng, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Mojiinp
        '
        Me.Mojiinp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Mojiinp.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mojiinp.Location = New System.Drawing.Point(40, 65)
        Me.Mojiinp.Multiline = True
        Me.Mojiinp.Name = "Mojiinp"
        Me.Mojiinp.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Mojiinp.Size = New System.Drawing.Size(370, 88)
        Me.Mojiinp.TabIndex = 1
        Me.Mojiinp.Tag = "allobj"
        Me.Mojiinp.Text = "ここをクリックして文字入力。"
        Me.Mojiinp.Visible = False
        Me.Mojiinp.WordWrap = False
        '
        'Okbtn
        '
        Me.Okbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Okbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Okbtn.Location = New System.Drawing.Point(336, 167)
        Me.Okbtn.Name = "Okbtn"
        Me.Okbtn.Size = New System.Drawing.Size(58, 23)
        Me.Okbtn.TabIndex = 2
        Me.Okbtn.Tag = "allobj"
        Me.Okbtn.Text = "作成"
        Me.Okbtn.UseVisualStyleBackColor = False
        Me.Okbtn.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Endd, Me.Mjpast, Me.Gzsave, Me.Gzcopy, Me.Mjkazari, Me.Help})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Endd
        '
        Me.Endd.Name = "Endd"
        Me.Endd.Size = New System.Drawing.Size(58, 20)
        Me.Endd.Text = "終了(&X)"
        '
        'Mjpast
        '
        Me.Mjpast.Name = "Mjpast"
        Me.Mjpast.Size = New System.Drawing.Size(58, 20)
        Me.Mjpast.Text = "貼付(&V)"
        Me.Mjpast.Visible = False
        '
        'Gzsave
        '
        Me.Gzsave.Enabled = False
        Me.Gzsave.Name = "Gzsave"
        Me.Gzsave.Size = New System.Drawing.Size(57, 20)
        Me.Gzsave.Text = "保存(&S)"
        Me.Gzsave.Visible = False
        '
        'Gzcopy
        '
        Me.Gzcopy.Enabled = False
        Me.Gzcopy.Name = "Gzcopy"
        Me.Gzcopy.Size = New System.Drawing.Size(59, 20)
        Me.Gzcopy.Tag = ""
        Me.Gzcopy.Text = "コピー(&C)"
        Me.Gzcopy.Visible = False
        '
        'Mjkazari
        '
        Me.Mjkazari.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mjk0, Me.Mjk1, Me.Mjk3, Me.Mjk2})
        Me.Mjkazari.Enabled = False
        Me.Mjkazari.Name = "Mjkazari"
        Me.Mjkazari.Size = New System.Drawing.Size(82, 20)
        Me.Mjkazari.Tag = ""
        Me.Mjkazari.Text = "文字飾り(&M)"
        Me.Mjkazari.Visible = False
        '
        'Mjk0
        '
        Me.Mjk0.Checked = True
        Me.Mjk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Mjk0.Name = "Mjk0"
        Me.Mjk0.Size = New System.Drawing.Size(118, 22)
        Me.Mjk0.Text = "なし"
        '
        'Mjk1
        '
        Me.Mjk1.Name = "Mjk1"
        Me.Mjk1.Size = New System.Drawing.Size(118, 22)
        Me.Mjk1.Text = "輪郭"
        '
        'Mjk3
        '
        Me.Mjk3.Name = "Mjk3"
        Me.Mjk3.Size = New System.Drawing.Size(118, 22)
        Me.Mjk3.Text = "影(左上)"
        '
        'Mjk2
        '
        Me.Mjk2.Name = "Mjk2"
        Me.Mjk2.Size = New System.Drawing.Size(118, 22)
        Me.Mjk2.Text = "影(右下)"
        '
        'Help
        '
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(65, 20)
        Me.Help.Text = "ヘルプ(&H)"
        '
        'Fontszinp
        '
        Me.Fontszinp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Fontszinp.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Fontszinp.Location = New System.Drawing.Point(141, 165)
        Me.Fontszinp.Margin = New System.Windows.Forms.Padding(0)
        Me.Fontszinp.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Fontszinp.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Fontszinp.Name = "Fontszinp"
        Me.Fontszinp.Size = New System.Drawing.Size(62, 26)
        Me.Fontszinp.TabIndex = 4
        Me.Fontszinp.Tag = "allobj"
        Me.Fontszinp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Fontszinp.Value = New Decimal(New Integer() {24, 0, 0, 0})
        Me.Fontszinp.Visible = False
        '
        'Boldbtn
        '
        Me.Boldbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Boldbtn.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Boldbtn.Location = New System.Drawing.Point(132, 36)
        Me.Boldbtn.Name = "Boldbtn"
        Me.Boldbtn.Size = New System.Drawing.Size(24, 24)
        Me.Boldbtn.TabIndex = 5
        Me.Boldbtn.Tag = "allobj"
        Me.Boldbtn.Text = "B"
        Me.Boldbtn.UseVisualStyleBackColor = True
        Me.Boldbtn.Visible = False
        '
        'Italicbtn
        '
        Me.Italicbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Italicbtn.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Italicbtn.Location = New System.Drawing.Point(161, 36)
        Me.Italicbtn.Name = "Italicbtn"
        Me.Italicbtn.Size = New System.Drawing.Size(24, 24)
        Me.Italicbtn.TabIndex = 6
        Me.Italicbtn.Tag = "allobj"
        Me.Italicbtn.Text = "I"
        Me.Italicbtn.UseVisualStyleBackColor = True
        Me.Italicbtn.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(200, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(194, 23)
        Me.ComboBox1.TabIndex = 7
        Me.ComboBox1.Tag = "allobj"
        Me.ComboBox1.Text = "ＭＳ ゴシック"
        Me.ComboBox1.Visible = False
        '
        'Clrbtn
        '
        Me.Clrbtn.BackColor = System.Drawing.Color.Yellow
        Me.Clrbtn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Clrbtn.ForeColor = System.Drawing.Color.Black
        Me.Clrbtn.Location = New System.Drawing.Point(412, 65)
        Me.Clrbtn.Name = "Clrbtn"
        Me.Clrbtn.Size = New System.Drawing.Size(20, 20)
        Me.Clrbtn.TabIndex = 8
        Me.Clrbtn.Tag = "allobj"
        Me.Clrbtn.Text = "消"
        Me.Clrbtn.UseVisualStyleBackColor = False
        Me.Clrbtn.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(39, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Tag = "allobj"
        Me.Label1.Text = "文字入力"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(40, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Tag = "allobj"
        Me.Label2.Text = "フォントサイズ"
        Me.Label2.Visible = False
        '
        'Gzsize
        '
        Me.Gzsize.AutoSize = True
        Me.Gzsize.Location = New System.Drawing.Point(397, 201)
        Me.Gzsize.Name = "Gzsize"
        Me.Gzsize.Size = New System.Drawing.Size(83, 12)
        Me.Gzsize.TabIndex = 11
        Me.Gzsize.Tag = "allobj"
        Me.Gzsize.Text = "サイズ 354 X 80"
        Me.Gzsize.Visible = False
        '
        'setumei
        '
        Me.setumei.AutoSize = True
        Me.setumei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.setumei.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setumei.Location = New System.Drawing.Point(349, 336)
        Me.setumei.Margin = New System.Windows.Forms.Padding(3)
        Me.setumei.Name = "setumei"
        Me.setumei.Padding = New System.Windows.Forms.Padding(3)
        Me.setumei.Size = New System.Drawing.Size(118, 20)
        Me.setumei.TabIndex = 12
        Me.setumei.Text = "↑クリックしてください↑"
        '
        'Tgkbtn
        '
        Me.Tgkbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Tgkbtn.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tgkbtn.Location = New System.Drawing.Point(265, 167)
        Me.Tgkbtn.Name = "Tgkbtn"
        Me.Tgkbtn.Size = New System.Drawing.Size(24, 24)
        Me.Tgkbtn.TabIndex = 14
        Me.Tgkbtn.Tag = "allobj"
        Me.Tgkbtn.Text = "縦"
        Me.Tgkbtn.UseVisualStyleBackColor = True
        Me.Tgkbtn.Visible = False
        '
        'Ykgbtn
        '
        Me.Ykgbtn.BackColor = System.Drawing.Color.PowderBlue
        Me.Ykgbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ykgbtn.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Ykgbtn.Location = New System.Drawing.Point(235, 167)
        Me.Ykgbtn.Name = "Ykgbtn"
        Me.Ykgbtn.Size = New System.Drawing.Size(24, 24)
        Me.Ykgbtn.TabIndex = 15
        Me.Ykgbtn.Tag = "allobj"
        Me.Ykgbtn.Text = "横"
        Me.Ykgbtn.UseVisualStyleBackColor = False
        Me.Ykgbtn.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(436, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 14)
        Me.Label3.TabIndex = 20
        Me.Label3.Tag = "allobj"
        Me.Label3.Text = "文字色"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(624, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 21
        Me.Label4.Tag = ""
        Me.Label4.Text = "輪郭色"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(530, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 14)
        Me.Label5.TabIndex = 22
        Me.Label5.Tag = "allobj"
        Me.Label5.Text = "背景色"
        Me.Label5.Visible = False
        '
        'Textr
        '
        Me.Textr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Textr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Textr.Location = New System.Drawing.Point(673, 197)
        Me.Textr.Margin = New System.Windows.Forms.Padding(0)
        Me.Textr.MaxLength = 3
        Me.Textr.Name = "Textr"
        Me.Textr.Size = New System.Drawing.Size(22, 12)
        Me.Textr.TabIndex = 24
        Me.Textr.Tag = "irokn"
        Me.Textr.Text = "0"
        Me.Textr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Textr.Visible = False
        '
        'Textg
        '
        Me.Textg.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Textg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Textg.Location = New System.Drawing.Point(707, 200)
        Me.Textg.Margin = New System.Windows.Forms.Padding(0)
        Me.Textg.MaxLength = 3
        Me.Textg.Name = "Textg"
        Me.Textg.Size = New System.Drawing.Size(22, 12)
        Me.Textg.TabIndex = 25
        Me.Textg.Tag = "irokn"
        Me.Textg.Text = "0"
        Me.Textg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Textg.Visible = False
        '
        'Textb
        '
        Me.Textb.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Textb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Textb.Location = New System.Drawing.Point(744, 200)
        Me.Textb.Margin = New System.Windows.Forms.Padding(0)
        Me.Textb.MaxLength = 3
        Me.Textb.Name = "Textb"
        Me.Textb.Size = New System.Drawing.Size(22, 12)
        Me.Textb.TabIndex = 26
        Me.Textb.Tag = "irokn"
        Me.Textb.Text = "0"
        Me.Textb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Textb.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.Mojimake.My.Resources.Resources.mmtitle
        Me.PictureBox2.Location = New System.Drawing.Point(203, 151)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(408, 182)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 27
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(627, 456)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(58, 44)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 32
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Tag = ""
        Me.PictureBox4.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(85, 350)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(174, 150)
        Me.PictureBox3.TabIndex = 29
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Tag = ""
        Me.PictureBox3.Visible = False
        '
        'Makecolor
        '
        Me.Makecolor.BackColor = System.Drawing.Color.Black
        Me.Makecolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Makecolor.Location = New System.Drawing.Point(640, 197)
        Me.Makecolor.Name = "Makecolor"
        Me.Makecolor.Size = New System.Drawing.Size(16, 16)
        Me.Makecolor.TabIndex = 23
        Me.Makecolor.TabStop = False
        Me.Makecolor.Tag = "irokn"
        Me.Makecolor.Visible = False
        '
        'Rincolor
        '
        Me.Rincolor.BackColor = System.Drawing.Color.Gray
        Me.Rincolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rincolor.Location = New System.Drawing.Point(676, 36)
        Me.Rincolor.Name = "Rincolor"
        Me.Rincolor.Size = New System.Drawing.Size(24, 24)
        Me.Rincolor.TabIndex = 19
        Me.Rincolor.TabStop = False
        Me.Rincolor.Tag = ""
        Me.Rincolor.Visible = False
        '
        'Bkcolor
        '
        Me.Bkcolor.BackColor = System.Drawing.Color.White
        Me.Bkcolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Bkcolor.Location = New System.Drawing.Point(582, 36)
        Me.Bkcolor.Name = "Bkcolor"
        Me.Bkcolor.Size = New System.Drawing.Size(24, 24)
        Me.Bkcolor.TabIndex = 18
        Me.Bkcolor.TabStop = False
        Me.Bkcolor.Tag = "allobj"
        Me.Bkcolor.Visible = False
        '
        'Mojicolor
        '
        Me.Mojicolor.BackColor = System.Drawing.Color.Black
        Me.Mojicolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Mojicolor.Location = New System.Drawing.Point(488, 36)
        Me.Mojicolor.Name = "Mojicolor"
        Me.Mojicolor.Size = New System.Drawing.Size(24, 24)
        Me.Mojicolor.TabIndex = 17
        Me.Mojicolor.TabStop = False
        Me.Mojicolor.Tag = "allobj"
        Me.Mojicolor.Visible = False
        '
        'Iromenu
        '
        Me.Iromenu.BackColor = System.Drawing.Color.White
        Me.Iromenu.Image = Global.Mojimake.My.Resources.Resources.iron
        Me.Iromenu.Location = New System.Drawing.Point(640, 83)
        Me.Iromenu.Name = "Iromenu"
        Me.Iromenu.Size = New System.Drawing.Size(126, 130)
        Me.Iromenu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Iromenu.TabIndex = 16
        Me.Iromenu.TabStop = False
        Me.Iromenu.Tag = "irokn"
        Me.Iromenu.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.Mojimake.My.Resources.Resources.mojigazou
        Me.PictureBox1.Location = New System.Drawing.Point(40, 201)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(354, 80)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "allobj"
        Me.PictureBox1.Visible = False
        '
        'Futosacng
        '
        Me.Futosacng.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Futosacng.Location = New System.Drawing.Point(713, 36)
        Me.Futosacng.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Futosacng.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Futosacng.Name = "Futosacng"
        Me.Futosacng.Size = New System.Drawing.Size(46, 23)
        Me.Futosacng.TabIndex = 34
        Me.Futosacng.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Futosacng.Visible = False
        '
        'ButtonEx1
        '
        Me.ButtonEx1.Location = New System.Drawing.Point(22, 457)
        Me.ButtonEx1.Name = "ButtonEx1"
        Me.ButtonEx1.Size = New System.Drawing.Size(75, 23)
        Me.ButtonEx1.TabIndex = 28
        Me.ButtonEx1.Text = "ButtonEx1"
        Me.ButtonEx1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Futosacng)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.ButtonEx1)
        Me.Controls.Add(Me.Textb)
        Me.Controls.Add(Me.Textg)
        Me.Controls.Add(Me.Textr)
        Me.Controls.Add(Me.Makecolor)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Rincolor)
        Me.Controls.Add(Me.Bkcolor)
        Me.Controls.Add(Me.Mojicolor)
        Me.Controls.Add(Me.Iromenu)
        Me.Controls.Add(Me.Ykgbtn)
        Me.Controls.Add(Me.Tgkbtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Clrbtn)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Italicbtn)
        Me.Controls.Add(Me.Boldbtn)
        Me.Controls.Add(Me.Fontszinp)
        Me.Controls.Add(Me.Okbtn)
        Me.Controls.Add(Me.Mojiinp)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Gzsize)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.setumei)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "文字描画"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Fontszinp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Makecolor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rincolor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bkcolor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mojicolor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Iromenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Futosacng, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Mojiinp As System.Windows.Forms.TextBox
    Friend WithEvents Okbtn As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Fontszinp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Boldbtn As System.Windows.Forms.Button
    Friend WithEvents Italicbtn As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Clrbtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Gzsize As System.Windows.Forms.Label
    Friend WithEvents setumei As System.Windows.Forms.Label
    Friend WithEvents Tgkbtn As System.Windows.Forms.Button
    Friend WithEvents Ykgbtn As System.Windows.Forms.Button
    Friend WithEvents Iromenu As System.Windows.Forms.PictureBox
    Friend WithEvents Mojicolor As System.Windows.Forms.PictureBox
    Friend WithEvents Bkcolor As System.Windows.Forms.PictureBox
    Friend WithEvents Rincolor As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Makecolor As System.Windows.Forms.PictureBox
    Friend WithEvents Textr As System.Windows.Forms.TextBox
    Friend WithEvents Textg As System.Windows.Forms.TextBox
    Friend WithEvents Textb As System.Windows.Forms.TextBox
    Friend WithEvents Endd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Gzcopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mjpast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonEx1 As Mojimake.ButtonEx
    Friend WithEvents Mjkazari As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mjk0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mjk1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mjk2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mjk3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Gzsave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Futosacng As System.Windows.Forms.NumericUpDown

End Class
