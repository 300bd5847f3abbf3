Partial Class ForQcmd
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForQcmd))
        Me.TextBoxGjc = New System.Windows.Forms.TextBox
        Me.ButtonSs = New System.Windows.Forms.Button
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.RadioButtonJz = New System.Windows.Forms.RadioButton
        Me.RadioButtonDz = New System.Windows.Forms.RadioButton
        Me.RadioButtonYm = New System.Windows.Forms.RadioButton
        Me.RadioButtonCm = New System.Windows.Forms.RadioButton
        Me.RadioButtonCy = New System.Windows.Forms.RadioButton
        Me.RadioButtonZs = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonYy = New System.Windows.Forms.RadioButton
        Me.RadioButtonJg = New System.Windows.Forms.RadioButton
        Me.RadioButtonFl = New System.Windows.Forms.RadioButton
        Me.ListBoxCmlb = New System.Windows.Forms.ListBox
        Me.ButtonTc = New System.Windows.Forms.Button
        Me.ButtonBc = New System.Windows.Forms.Button
        Me.ButtonZc = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelTzm = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelZc = New System.Windows.Forms.Label
        Me.ButtonJy = New System.Windows.Forms.Button
        Me.ButtonFy = New System.Windows.Forms.Button
        Me.TextBoxCc = New System.Windows.Forms.TextBox
        Me.PictureBoxBj1 = New System.Windows.Forms.PictureBox
        Me.PictureBoxBj2 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ButtonCc = New System.Windows.Forms.Button
        Me.LabelCy = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.LabelYx = New System.Windows.Forms.Label
        Me.RadioButtonJgz = New System.Windows.Forms.RadioButton
        Me.RadioButtonYkz = New System.Windows.Forms.RadioButton
        Me.LabelCm = New System.Windows.Forms.Label
        Me.ASFlash = New AxShockwaveFlashObjects.AxShockwaveFlash
        Me.LabelPy = New System.Windows.Forms.Label
        Me.AMPlayer = New AxWMPLib.AxWindowsMediaPlayer
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ASFlash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AMPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxGjc
        '
        Me.TextBoxGjc.AutoSize = False
        Me.TextBoxGjc.BackColor = System.Drawing.Color.Yellow
        Me.TextBoxGjc.Location = New System.Drawing.Point(66, 398)
        Me.TextBoxGjc.Name = "TextBoxGjc"
        Me.TextBoxGjc.Size = New System.Drawing.Size(152, 25)
        Me.TextBoxGjc.TabIndex = 41
        Me.TextBoxGjc.Text = ""
        '
        'ButtonSs
        '
        Me.ButtonSs.BackColor = System.Drawing.Color.Peru
        Me.ButtonSs.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ButtonSs.Location = New System.Drawing.Point(176, 400)
        Me.ButtonSs.Name = "ButtonSs"
        Me.ButtonSs.Size = New System.Drawing.Size(40, 24)
        Me.ButtonSs.TabIndex = 38
        Me.ButtonSs.Text = "搜索"
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.Color.LightSeaGreen
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.Indent = 14
        Me.TreeView1.ItemHeight = 14
        Me.TreeView1.Location = New System.Drawing.Point(66, 40)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(152, 88)
        Me.TreeView1.TabIndex = 42
        Me.TreeView1.Tag = ""
        '
        'RadioButtonJz
        '
        Me.RadioButtonJz.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonJz.Location = New System.Drawing.Point(8, 104)
        Me.RadioButtonJz.Name = "RadioButtonJz"
        Me.RadioButtonJz.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonJz.TabIndex = 48
        Me.RadioButtonJz.Text = "句子"
        '
        'RadioButtonDz
        '
        Me.RadioButtonDz.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonDz.Location = New System.Drawing.Point(8, 128)
        Me.RadioButtonDz.Name = "RadioButtonDz"
        Me.RadioButtonDz.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonDz.TabIndex = 49
        Me.RadioButtonDz.Text = "叠字"
        '
        'RadioButtonYm
        '
        Me.RadioButtonYm.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonYm.Checked = True
        Me.RadioButtonYm.Location = New System.Drawing.Point(8, 8)
        Me.RadioButtonYm.Name = "RadioButtonYm"
        Me.RadioButtonYm.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonYm.TabIndex = 50
        Me.RadioButtonYm.TabStop = True
        Me.RadioButtonYm.Text = "音码"
        '
        'RadioButtonCm
        '
        Me.RadioButtonCm.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonCm.Location = New System.Drawing.Point(8, 32)
        Me.RadioButtonCm.Name = "RadioButtonCm"
        Me.RadioButtonCm.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonCm.TabIndex = 51
        Me.RadioButtonCm.Text = "词目"
        '
        'RadioButtonCy
        '
        Me.RadioButtonCy.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonCy.Location = New System.Drawing.Point(8, 56)
        Me.RadioButtonCy.Name = "RadioButtonCy"
        Me.RadioButtonCy.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonCy.TabIndex = 52
        Me.RadioButtonCy.Text = "词义"
        '
        'RadioButtonZs
        '
        Me.RadioButtonZs.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonZs.Location = New System.Drawing.Point(8, 80)
        Me.RadioButtonZs.Name = "RadioButtonZs"
        Me.RadioButtonZs.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonZs.TabIndex = 54
        Me.RadioButtonZs.Text = "字数"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightSeaGreen
        Me.GroupBox1.Controls.Add(Me.RadioButtonYy)
        Me.GroupBox1.Controls.Add(Me.RadioButtonJg)
        Me.GroupBox1.Controls.Add(Me.RadioButtonFl)
        Me.GroupBox1.Controls.Add(Me.RadioButtonYm)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCm)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCy)
        Me.GroupBox1.Controls.Add(Me.RadioButtonZs)
        Me.GroupBox1.Controls.Add(Me.RadioButtonJz)
        Me.GroupBox1.Controls.Add(Me.RadioButtonDz)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(60, 224)
        Me.GroupBox1.TabIndex = 57
        Me.GroupBox1.TabStop = False
        '
        'RadioButtonYy
        '
        Me.RadioButtonYy.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonYy.Location = New System.Drawing.Point(8, 200)
        Me.RadioButtonYy.Name = "RadioButtonYy"
        Me.RadioButtonYy.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonYy.TabIndex = 58
        Me.RadioButtonYy.Text = "应用"
        '
        'RadioButtonJg
        '
        Me.RadioButtonJg.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonJg.Enabled = False
        Me.RadioButtonJg.Location = New System.Drawing.Point(8, 176)
        Me.RadioButtonJg.Name = "RadioButtonJg"
        Me.RadioButtonJg.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonJg.TabIndex = 56
        Me.RadioButtonJg.Text = "结构"
        '
        'RadioButtonFl
        '
        Me.RadioButtonFl.BackColor = System.Drawing.Color.LightSeaGreen
        Me.RadioButtonFl.Location = New System.Drawing.Point(8, 152)
        Me.RadioButtonFl.Name = "RadioButtonFl"
        Me.RadioButtonFl.Size = New System.Drawing.Size(48, 20)
        Me.RadioButtonFl.TabIndex = 55
        Me.RadioButtonFl.Text = "分类"
        '
        'ListBoxCmlb
        '
        Me.ListBoxCmlb.BackColor = System.Drawing.Color.LightSeaGreen
        Me.ListBoxCmlb.HorizontalExtent = 350
        Me.ListBoxCmlb.HorizontalScrollbar = True
        Me.ListBoxCmlb.ItemHeight = 12
        Me.ListBoxCmlb.Location = New System.Drawing.Point(66, 128)
        Me.ListBoxCmlb.Name = "ListBoxCmlb"
        Me.ListBoxCmlb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBoxCmlb.Size = New System.Drawing.Size(152, 268)
        Me.ListBoxCmlb.TabIndex = 36
        '
        'ButtonTc
        '
        Me.ButtonTc.BackColor = System.Drawing.Color.DodgerBlue
        Me.ButtonTc.Location = New System.Drawing.Point(8, 143)
        Me.ButtonTc.Name = "ButtonTc"
        Me.ButtonTc.Size = New System.Drawing.Size(43, 25)
        Me.ButtonTc.TabIndex = 74
        Me.ButtonTc.Text = "退出"
        '
        'ButtonBc
        '
        Me.ButtonBc.BackColor = System.Drawing.Color.DodgerBlue
        Me.ButtonBc.Location = New System.Drawing.Point(8, 91)
        Me.ButtonBc.Name = "ButtonBc"
        Me.ButtonBc.Size = New System.Drawing.Size(43, 25)
        Me.ButtonBc.TabIndex = 82
        Me.ButtonBc.Text = "帮助"
        '
        'ButtonZc
        '
        Me.ButtonZc.BackColor = System.Drawing.Color.DodgerBlue
        Me.ButtonZc.Location = New System.Drawing.Point(8, 117)
        Me.ButtonZc.Name = "ButtonZc"
        Me.ButtonZc.Size = New System.Drawing.Size(43, 25)
        Me.ButtonZc.TabIndex = 83
        Me.ButtonZc.Text = "注册"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(160, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 20)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "作者邮箱：author@mail.example 　QQ:12345678  "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "您的机器码"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTzm
        '
        Me.LabelTzm.Location = New System.Drawing.Point(72, 12)
        Me.LabelTzm.Name = "LabelTzm"
        Me.LabelTzm.Size = New System.Drawing.Size(80, 20)
        Me.LabelTzm.TabIndex = 87
        Me.LabelTzm.Text = "1245"
        Me.LabelTzm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.LabelZc)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.LabelTzm)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 422)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(612, 36)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(528, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "访问作者主页"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelZc
        '
        Me.LabelZc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelZc.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelZc.ForeColor = System.Drawing.Color.Blue
        Me.LabelZc.Location = New System.Drawing.Point(448, 16)
        Me.LabelZc.Name = "LabelZc"
        Me.LabelZc.Size = New System.Drawing.Size(80, 16)
        Me.LabelZc.TabIndex = 88
        Me.LabelZc.Text = "登陆注册中心"
        Me.LabelZc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonJy
        '
        Me.ButtonJy.BackColor = System.Drawing.Color.DodgerBlue
        Me.ButtonJy.Enabled = False
        Me.ButtonJy.Location = New System.Drawing.Point(8, 12)
        Me.ButtonJy.Name = "ButtonJy"
        Me.ButtonJy.Size = New System.Drawing.Size(43, 26)
        Me.ButtonJy.TabIndex = 89
        Me.ButtonJy.Text = "近义"
        '
        'ButtonFy
        '
        Me.ButtonFy.BackColor = System.Drawing.Color.DodgerBlue
        Me.ButtonFy.Enabled = False
        Me.ButtonFy.Location = New System.Drawing.Point(8, 39)
        Me.ButtonFy.Name = "ButtonFy"
        Me.ButtonFy.Size = New System.Drawing.Size(43, 25)
        Me.ButtonFy.TabIndex = 90
        Me.ButtonFy.Text = "反义"
        '
        'TextBoxCc
        '
        Me.TextBoxCc.BackColor = System.Drawing.Color.DarkTurquoise
        Me.TextBoxCc.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBoxCc.Location = New System.Drawing.Point(220, 342)
        Me.TextBoxCc.Multiline = True
        Me.TextBoxCc.Name = "TextBoxCc"
        Me.TextBoxCc.ReadOnly = True
        Me.TextBoxCc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxCc.Size = New System.Drawing.Size(392, 40)
        Me.TextBoxCc.TabIndex = 91
        Me.TextBoxCc.Text = ""
        Me.TextBoxCc.Visible = False
        '
        'PictureBoxBj1
        '
        Me.PictureBoxBj1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxBj1.Location = New System.Drawing.Point(224, 248)
        Me.PictureBoxBj1.Name = "PictureBoxBj1"
        Me.PictureBoxBj1.Size = New System.Drawing.Size(192, 128)
        Me.PictureBoxBj1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxBj1.TabIndex = 96
        Me.PictureBoxBj1.TabStop = False
        Me.PictureBoxBj1.Visible = False
        '
        'PictureBoxBj2
        '
        Me.PictureBoxBj2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxBj2.Location = New System.Drawing.Point(416, 248)
        Me.PictureBoxBj2.Name = "PictureBoxBj2"
        Me.PictureBoxBj2.Size = New System.Drawing.Size(192, 128)
        Me.PictureBoxBj2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxBj2.TabIndex = 98
        Me.PictureBoxBj2.TabStop = False
        Me.PictureBoxBj2.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonCc)
        Me.GroupBox3.Controls.Add(Me.ButtonJy)
        Me.GroupBox3.Controls.Add(Me.ButtonFy)
        Me.GroupBox3.Controls.Add(Me.ButtonBc)
        Me.GroupBox3.Controls.Add(Me.ButtonZc)
        Me.GroupBox3.Controls.Add(Me.ButtonTc)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 248)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(60, 176)
        Me.GroupBox3.TabIndex = 100
        Me.GroupBox3.TabStop = False
        '
        'ButtonCc
        '
        Me.ButtonCc.BackColor = System.Drawing.Color.DodgerBlue
        Me.ButtonCc.Enabled = False
        Me.ButtonCc.Location = New System.Drawing.Point(9, 65)
        Me.ButtonCc.Name = "ButtonCc"
        Me.ButtonCc.Size = New System.Drawing.Size(43, 25)
        Me.ButtonCc.TabIndex = 91
        Me.ButtonCc.Text = "出处"
        '
        'LabelCy
        '
        Me.LabelCy.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelCy.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelCy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCy.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelCy.ForeColor = System.Drawing.Color.Black
        Me.LabelCy.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LabelCy.Location = New System.Drawing.Point(220, 4)
        Me.LabelCy.Name = "LabelCy"
        Me.LabelCy.Size = New System.Drawing.Size(392, 382)
        Me.LabelCy.TabIndex = 105
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LabelYx)
        Me.GroupBox4.Controls.Add(Me.RadioButtonJgz)
        Me.GroupBox4.Controls.Add(Me.RadioButtonYkz)
        Me.GroupBox4.Location = New System.Drawing.Point(2, -2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(216, 40)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        '
        'LabelYx
        '
        Me.LabelYx.BackColor = System.Drawing.Color.LightSeaGreen
        Me.LabelYx.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelYx.ForeColor = System.Drawing.Color.Gold
        Me.LabelYx.Location = New System.Drawing.Point(152, 16)
        Me.LabelYx.Name = "LabelYx"
        Me.LabelYx.Size = New System.Drawing.Size(48, 16)
        Me.LabelYx.TabIndex = 113
        Me.LabelYx.Tag = System.Drawing.Color.Salmon
        Me.LabelYx.Text = "音效开"
        Me.LabelYx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButtonJgz
        '
        Me.RadioButtonJgz.Enabled = False
        Me.RadioButtonJgz.Location = New System.Drawing.Point(88, 13)
        Me.RadioButtonJgz.Name = "RadioButtonJgz"
        Me.RadioButtonJgz.Size = New System.Drawing.Size(64, 20)
        Me.RadioButtonJgz.TabIndex = 1
        Me.RadioButtonJgz.Text = "搜索集"
        '
        'RadioButtonYkz
        '
        Me.RadioButtonYkz.Checked = True
        Me.RadioButtonYkz.Location = New System.Drawing.Point(16, 13)
        Me.RadioButtonYkz.Name = "RadioButtonYkz"
        Me.RadioButtonYkz.Size = New System.Drawing.Size(64, 20)
        Me.RadioButtonYkz.TabIndex = 0
        Me.RadioButtonYkz.TabStop = True
        Me.RadioButtonYkz.Text = "原始库"
        '
        'LabelCm
        '
        Me.LabelCm.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelCm.AutoSize = True
        Me.LabelCm.BackColor = System.Drawing.Color.Black
        Me.LabelCm.Font = New System.Drawing.Font("华文中宋", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelCm.ForeColor = System.Drawing.Color.Black
        Me.LabelCm.Image = CType(resources.GetObject("LabelCm.Image"), System.Drawing.Image)
        Me.LabelCm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelCm.Location = New System.Drawing.Point(408, 5)
        Me.LabelCm.Name = "LabelCm"
        Me.LabelCm.Size = New System.Drawing.Size(0, 29)
        Me.LabelCm.TabIndex = 108
        Me.LabelCm.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ASFlash
        '
        Me.ASFlash.Enabled = True
        Me.ASFlash.Location = New System.Drawing.Point(160, 160)
        Me.ASFlash.Name = "ASFlash"
        Me.ASFlash.OcxState = CType(resources.GetObject("ASFlash.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ASFlash.Size = New System.Drawing.Size(88, 96)
        Me.ASFlash.TabIndex = 109
        '
        'LabelPy
        '
        Me.LabelPy.AutoSize = True
        Me.LabelPy.BackColor = System.Drawing.Color.Black
        Me.LabelPy.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelPy.ForeColor = System.Drawing.Color.Blue
        Me.LabelPy.Image = CType(resources.GetObject("LabelPy.Image"), System.Drawing.Image)
        Me.LabelPy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPy.Location = New System.Drawing.Point(232, 34)
        Me.LabelPy.Name = "LabelPy"
        Me.LabelPy.Size = New System.Drawing.Size(0, 19)
        Me.LabelPy.TabIndex = 110
        '
        'AMPlayer
        '
        Me.AMPlayer.Enabled = True
        Me.AMPlayer.Location = New System.Drawing.Point(220, 381)
        Me.AMPlayer.Name = "AMPlayer"
        Me.AMPlayer.OcxState = CType(resources.GetObject("AMPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AMPlayer.Size = New System.Drawing.Size(392, 40)
        Me.AMPlayer.TabIndex = 111
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'ForQcmd
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.LightSeaGreen
        Me.ClientSize = New System.Drawing.Size(616, 462)
        Me.Controls.Add(Me.TextBoxCc)
        Me.Controls.Add(Me.ButtonSs)
        Me.Controls.Add(Me.AMPlayer)
        Me.Controls.Add(Me.LabelPy)
        Me.Controls.Add(Me.PictureBoxBj2)
        Me.Controls.Add(Me.PictureBoxBj1)
        Me.Controls.Add(Me.ASFlash)
        Me.Controls.Add(Me.LabelCm)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ListBoxCmlb)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.LabelCy)
        Me.Controls.Add(Me.TextBoxGjc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(5, 5)
        Me.MaximumSize = New System.Drawing.Size(624, 496)
        Me.Name = "ForQcmd"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "遣词魔典（新版V1.0）"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.ASFlash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AMPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBoxGjc As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSs As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents RadioButtonJz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonYm As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCm As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZs As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBoxCmlb As System.Windows.Forms.ListBox
    Friend WithEvents ButtonBc As System.Windows.Forms.Button
    Friend WithEvents ButtonZc As System.Windows.Forms.Button
    Friend WithEvents ButtonTc As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelTzm As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonFl As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonJg As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonJy As System.Windows.Forms.Button
    Friend WithEvents ButtonFy As System.Windows.Forms.Button
    Friend WithEvents TextBoxCc As System.Windows.Forms.TextBox
    Friend WithEvents LabelZc As System.Windows.Forms.Label
    Friend WithEvents PictureBoxBj1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxBj2 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonYy As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelCy As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonYkz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonJgz As System.Windows.Forms.RadioButton
    Friend WithEvents LabelCm As System.Windows.Forms.Label
    Friend WithEvents ASFlash As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents LabelPy As System.Windows.Forms.Label
    Friend WithEvents AMPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents ButtonCc As System.Windows.Forms.Button
    Friend WithEvents LabelYx As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
