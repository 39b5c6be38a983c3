Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.Labelapname = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CheckBoxkotei = New System.Windows.Forms.CheckBox
        Me.Button1min = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Labellefthyouji = New System.Windows.Forms.Label
        Me.Labeltophyouji = New System.Windows.Forms.Label
        Me.Labelleft = New System.Windows.Forms.Label
        Me.Labeltop = New System.Windows.Forms.Label
        Me.TrackBarleft = New System.Windows.Forms.TrackBar
        Me.TrackBartop = New System.Windows.Forms.TrackBar
        Me.Labeltakasahyouji = New System.Windows.Forms.Label
        Me.Labelhabahyouji = New System.Windows.Forms.Label
        Me.CheckBoxsaidai = New System.Windows.Forms.CheckBox
        Me.Labeljikanhyouji = New System.Windows.Forms.Label
        Me.CheckBoxonaji = New System.Windows.Forms.CheckBox
        Me.Labeltakasa = New System.Windows.Forms.Label
        Me.Labelhaba = New System.Windows.Forms.Label
        Me.Labelarea = New System.Windows.Forms.Label
        Me.Labeljikan = New System.Windows.Forms.Label
        Me.TrackBartakasa = New System.Windows.Forms.TrackBar
        Me.TrackBarhaba = New System.Windows.Forms.TrackBar
        Me.TrackBarjikan = New System.Windows.Forms.TrackBar
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Buttonkakidasi = New System.Windows.Forms.Button
        Me.Buttonfumei = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Buttonrename = New System.Windows.Forms.Button
        Me.Labellistcount = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Buttonlistdel = New System.Windows.Forms.Button
        Me.Buttonlistyomikomi = New System.Windows.Forms.Button
        Me.Buttonlisthozon = New System.Windows.Forms.Button
        Me.Buttonlistclear = New System.Windows.Forms.Button
        Me.Buttondel = New System.Windows.Forms.Button
        Me.ButtonF2 = New System.Windows.Forms.Button
        Me.ButtonF = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.CheckBoxkotei2 = New System.Windows.Forms.CheckBox
        Me.Buttonreset = New System.Windows.Forms.Button
        Me.Buttonmoniset = New System.Windows.Forms.Button
        Me.CheckBoxkeymukou = New System.Windows.Forms.CheckBox
        Me.Buttonms = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TrackBarop = New System.Windows.Forms.TrackBar
        Me.CheckBoxop = New System.Windows.Forms.CheckBox
        Me.CheckBoxsort = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CheckBoxsaidai2 = New System.Windows.Forms.CheckBox
        Me.Buttonarea = New System.Windows.Forms.Button
        Me.Labelhaiti = New System.Windows.Forms.Label
        Me.GroupBoxhaiti = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Labelten9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.RadioButtonc = New System.Windows.Forms.RadioButton
        Me.RadioButtonbr = New System.Windows.Forms.RadioButton
        Me.RadioButtontr = New System.Windows.Forms.RadioButton
        Me.RadioButtonbl = New System.Windows.Forms.RadioButton
        Me.RadioButtontl = New System.Windows.Forms.RadioButton
        Me.Buttoniro = New System.Windows.Forms.Button
        Me.CheckBoxhaikei = New System.Windows.Forms.CheckBox
        Me.CheckBoxrand = New System.Windows.Forms.CheckBox
        Me.CheckBoxkioku = New System.Windows.Forms.CheckBox
        Me.CheckBoxzenmen = New System.Windows.Forms.CheckBox
        Me.CheckBoxkieru = New System.Windows.Forms.CheckBox
        Me.CheckBoxkouka = New System.Windows.Forms.CheckBox
        Me.CheckBoxsettm = New System.Windows.Forms.CheckBox
        Me.CheckBoxf4tm = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Labelyomifldname = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ListBox4 = New System.Windows.Forms.ListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Buttonf4 = New System.Windows.Forms.Button
        Me.Buttondeltouroku = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.Labelfldname = New System.Windows.Forms.Label
        Me.Buttonfldtouroku = New System.Windows.Forms.Button
        Me.Buttonfldyomikomi = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Buttonhozon = New System.Windows.Forms.Button
        Me.Buttonend = New System.Windows.Forms.Button
        Me.Buttonsaisei = New System.Windows.Forms.Button
        Me.Buttonstop = New System.Windows.Forms.Button
        Me.Buttontugi = New System.Windows.Forms.Button
        Me.Buttonmae = New System.Windows.Forms.Button
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Labelsinkou = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Labelsinkouhyouji = New System.Windows.Forms.Label
        Me.Buttontoridasi = New System.Windows.Forms.Button
        Me.Buttonhelp = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.Buttonsm = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TrackBarleft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBartop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBartakasa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarhaba, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarjikan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.TrackBarop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxhaiti.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Labelapname
        '
        Me.Labelapname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelapname.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelapname.ForeColor = System.Drawing.Color.Blue
        Me.Labelapname.Location = New System.Drawing.Point(104, 4)
        Me.Labelapname.Name = "Labelapname"
        Me.Labelapname.Size = New System.Drawing.Size(192, 23)
        Me.Labelapname.TabIndex = 0
        Me.Labelapname.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.AllowDrop = True
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.ItemSize = New System.Drawing.Size(150, 20)
        Me.TabControl1.Location = New System.Drawing.Point(8, 152)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(386, 292)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBoxkotei)
        Me.TabPage1.Controls.Add(Me.Button1min)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Labellefthyouji)
        Me.TabPage1.Controls.Add(Me.Labeltophyouji)
        Me.TabPage1.Controls.Add(Me.Labelleft)
        Me.TabPage1.Controls.Add(Me.Labeltop)
        Me.TabPage1.Controls.Add(Me.TrackBarleft)
        Me.TabPage1.Controls.Add(Me.TrackBartop)
        Me.TabPage1.Controls.Add(Me.Labeltakasahyouji)
        Me.TabPage1.Controls.Add(Me.Labelhabahyouji)
        Me.TabPage1.Controls.Add(Me.CheckBoxsaidai)
        Me.TabPage1.Controls.Add(Me.Labeljikanhyouji)
        Me.TabPage1.Controls.Add(Me.CheckBoxonaji)
        Me.TabPage1.Controls.Add(Me.Labeltakasa)
        Me.TabPage1.Controls.Add(Me.Labelhaba)
        Me.TabPage1.Controls.Add(Me.Labelarea)
        Me.TabPage1.Controls.Add(Me.Labeljikan)
        Me.TabPage1.Controls.Add(Me.TrackBartakasa)
        Me.TabPage1.Controls.Add(Me.TrackBarhaba)
        Me.TabPage1.Controls.Add(Me.TrackBarjikan)
        Me.TabPage1.ForeColor = System.Drawing.Color.Blue
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(378, 264)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本設定 1"
        '
        'CheckBoxkotei
        '
        Me.CheckBoxkotei.AutoSize = True
        Me.CheckBoxkotei.Location = New System.Drawing.Point(312, 115)
        Me.CheckBoxkotei.Name = "CheckBoxkotei"
        Me.CheckBoxkotei.Size = New System.Drawing.Size(58, 16)
        Me.CheckBoxkotei.TabIndex = 29
        Me.CheckBoxkotei.Text = "固定 L"
        Me.CheckBoxkotei.UseVisualStyleBackColor = True
        '
        'Button1min
        '
        Me.Button1min.Location = New System.Drawing.Point(200, 8)
        Me.Button1min.Name = "Button1min"
        Me.Button1min.Size = New System.Drawing.Size(75, 20)
        Me.Button1min.TabIndex = 28
        Me.Button1min.Text = "プラス１分"
        Me.Button1min.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(329, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Space"
        '
        'Labellefthyouji
        '
        Me.Labellefthyouji.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labellefthyouji.Location = New System.Drawing.Point(326, 184)
        Me.Labellefthyouji.Name = "Labellefthyouji"
        Me.Labellefthyouji.Size = New System.Drawing.Size(48, 20)
        Me.Labellefthyouji.TabIndex = 26
        Me.Labellefthyouji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labeltophyouji
        '
        Me.Labeltophyouji.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labeltophyouji.Location = New System.Drawing.Point(250, 96)
        Me.Labeltophyouji.Name = "Labeltophyouji"
        Me.Labeltophyouji.Size = New System.Drawing.Size(48, 20)
        Me.Labeltophyouji.TabIndex = 25
        Me.Labeltophyouji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labelleft
        '
        Me.Labelleft.Location = New System.Drawing.Point(264, 184)
        Me.Labelleft.Name = "Labelleft"
        Me.Labelleft.Size = New System.Drawing.Size(50, 18)
        Me.Labelleft.TabIndex = 24
        Me.Labelleft.Text = "横位置"
        Me.Labelleft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Labeltop
        '
        Me.Labeltop.Location = New System.Drawing.Point(248, 128)
        Me.Labeltop.Name = "Labeltop"
        Me.Labeltop.Size = New System.Drawing.Size(20, 48)
        Me.Labeltop.TabIndex = 23
        Me.Labeltop.Text = "縦位置"
        Me.Labeltop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarleft
        '
        Me.TrackBarleft.Location = New System.Drawing.Point(192, 208)
        Me.TrackBarleft.Name = "TrackBarleft"
        Me.TrackBarleft.Size = New System.Drawing.Size(180, 45)
        Me.TrackBarleft.TabIndex = 22
        Me.TrackBarleft.TickFrequency = 20
        '
        'TrackBartop
        '
        Me.TrackBartop.Location = New System.Drawing.Point(200, 96)
        Me.TrackBartop.Name = "TrackBartop"
        Me.TrackBartop.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBartop.Size = New System.Drawing.Size(45, 106)
        Me.TrackBartop.TabIndex = 21
        Me.TrackBartop.TickFrequency = 20
        '
        'Labeltakasahyouji
        '
        Me.Labeltakasahyouji.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labeltakasahyouji.Location = New System.Drawing.Point(56, 96)
        Me.Labeltakasahyouji.Name = "Labeltakasahyouji"
        Me.Labeltakasahyouji.Size = New System.Drawing.Size(48, 20)
        Me.Labeltakasahyouji.TabIndex = 20
        Me.Labeltakasahyouji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labelhabahyouji
        '
        Me.Labelhabahyouji.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelhabahyouji.Location = New System.Drawing.Point(128, 184)
        Me.Labelhabahyouji.Name = "Labelhabahyouji"
        Me.Labelhabahyouji.Size = New System.Drawing.Size(48, 20)
        Me.Labelhabahyouji.TabIndex = 19
        Me.Labelhabahyouji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxsaidai
        '
        Me.CheckBoxsaidai.Location = New System.Drawing.Point(312, 80)
        Me.CheckBoxsaidai.Name = "CheckBoxsaidai"
        Me.CheckBoxsaidai.Size = New System.Drawing.Size(62, 16)
        Me.CheckBoxsaidai.TabIndex = 18
        Me.CheckBoxsaidai.Text = "最大化"
        '
        'Labeljikanhyouji
        '
        Me.Labeljikanhyouji.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labeljikanhyouji.Location = New System.Drawing.Point(280, 8)
        Me.Labeljikanhyouji.Name = "Labeljikanhyouji"
        Me.Labeljikanhyouji.Size = New System.Drawing.Size(80, 20)
        Me.Labeljikanhyouji.TabIndex = 17
        Me.Labeljikanhyouji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxonaji
        '
        Me.CheckBoxonaji.Location = New System.Drawing.Point(88, 136)
        Me.CheckBoxonaji.Name = "CheckBoxonaji"
        Me.CheckBoxonaji.Size = New System.Drawing.Size(80, 32)
        Me.CheckBoxonaji.TabIndex = 16
        Me.CheckBoxonaji.Text = "幅と高さを同じに設定"
        '
        'Labeltakasa
        '
        Me.Labeltakasa.Location = New System.Drawing.Point(56, 144)
        Me.Labeltakasa.Name = "Labeltakasa"
        Me.Labeltakasa.Size = New System.Drawing.Size(16, 24)
        Me.Labeltakasa.TabIndex = 15
        Me.Labeltakasa.Text = "高さ"
        Me.Labeltakasa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labelhaba
        '
        Me.Labelhaba.Location = New System.Drawing.Point(88, 184)
        Me.Labelhaba.Name = "Labelhaba"
        Me.Labelhaba.Size = New System.Drawing.Size(16, 16)
        Me.Labelhaba.TabIndex = 14
        Me.Labelhaba.Text = "幅"
        Me.Labelhaba.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labelarea
        '
        Me.Labelarea.Location = New System.Drawing.Point(139, 80)
        Me.Labelarea.Name = "Labelarea"
        Me.Labelarea.Size = New System.Drawing.Size(100, 14)
        Me.Labelarea.TabIndex = 13
        Me.Labelarea.Text = "エリア設定"
        Me.Labelarea.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labeljikan
        '
        Me.Labeljikan.Location = New System.Drawing.Point(16, 8)
        Me.Labeljikan.Name = "Labeljikan"
        Me.Labeljikan.Size = New System.Drawing.Size(60, 14)
        Me.Labeljikan.TabIndex = 12
        Me.Labeljikan.Text = "時間設定"
        Me.Labeljikan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBartakasa
        '
        Me.TrackBartakasa.Location = New System.Drawing.Point(6, 96)
        Me.TrackBartakasa.Maximum = 30
        Me.TrackBartakasa.Minimum = 30
        Me.TrackBartakasa.Name = "TrackBartakasa"
        Me.TrackBartakasa.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBartakasa.Size = New System.Drawing.Size(45, 106)
        Me.TrackBartakasa.TabIndex = 10
        Me.TrackBartakasa.TickFrequency = 20
        Me.TrackBartakasa.Value = 30
        '
        'TrackBarhaba
        '
        Me.TrackBarhaba.Location = New System.Drawing.Point(6, 208)
        Me.TrackBarhaba.Maximum = 30
        Me.TrackBarhaba.Minimum = 30
        Me.TrackBarhaba.Name = "TrackBarhaba"
        Me.TrackBarhaba.Size = New System.Drawing.Size(180, 45)
        Me.TrackBarhaba.TabIndex = 9
        Me.TrackBarhaba.TickFrequency = 20
        Me.TrackBarhaba.Value = 30
        '
        'TrackBarjikan
        '
        Me.TrackBarjikan.Location = New System.Drawing.Point(8, 32)
        Me.TrackBarjikan.Maximum = 600
        Me.TrackBarjikan.Name = "TrackBarjikan"
        Me.TrackBarjikan.Size = New System.Drawing.Size(365, 45)
        Me.TrackBarjikan.TabIndex = 8
        Me.TrackBarjikan.TickFrequency = 10
        Me.TrackBarjikan.Value = 200
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Buttonkakidasi)
        Me.TabPage2.Controls.Add(Me.Buttonfumei)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.ListBox2)
        Me.TabPage2.Controls.Add(Me.Buttonrename)
        Me.TabPage2.Controls.Add(Me.Labellistcount)
        Me.TabPage2.Controls.Add(Me.ListBox1)
        Me.TabPage2.Controls.Add(Me.Buttonlistdel)
        Me.TabPage2.Controls.Add(Me.Buttonlistyomikomi)
        Me.TabPage2.Controls.Add(Me.Buttonlisthozon)
        Me.TabPage2.Controls.Add(Me.Buttonlistclear)
        Me.TabPage2.Controls.Add(Me.Buttondel)
        Me.TabPage2.Controls.Add(Me.ButtonF2)
        Me.TabPage2.Controls.Add(Me.ButtonF)
        Me.TabPage2.ForeColor = System.Drawing.Color.Blue
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(378, 264)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ファイル/リスト 2"
        '
        'Buttonkakidasi
        '
        Me.Buttonkakidasi.Location = New System.Drawing.Point(188, 132)
        Me.Buttonkakidasi.Name = "Buttonkakidasi"
        Me.Buttonkakidasi.Size = New System.Drawing.Size(116, 23)
        Me.Buttonkakidasi.TabIndex = 18
        Me.Buttonkakidasi.Text = "フォルダー書出し F11"
        '
        'Buttonfumei
        '
        Me.Buttonfumei.Location = New System.Drawing.Point(288, 106)
        Me.Buttonfumei.Name = "Buttonfumei"
        Me.Buttonfumei.Size = New System.Drawing.Size(88, 23)
        Me.Buttonfumei.TabIndex = 17
        Me.Buttonfumei.Text = "不明削除 F9"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(232, 244)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "再生中リスト名"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(40, 244)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "リスト名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.ForeColor = System.Drawing.Color.Blue
        Me.ListBox2.ItemHeight = 19
        Me.ListBox2.Location = New System.Drawing.Point(190, 162)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(184, 80)
        Me.ListBox2.TabIndex = 14
        '
        'Buttonrename
        '
        Me.Buttonrename.Location = New System.Drawing.Point(188, 106)
        Me.Buttonrename.Name = "Buttonrename"
        Me.Buttonrename.Size = New System.Drawing.Size(96, 23)
        Me.Buttonrename.TabIndex = 13
        Me.Buttonrename.Text = "リスト名変更 F8"
        '
        'Labellistcount
        '
        Me.Labellistcount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labellistcount.Location = New System.Drawing.Point(208, 30)
        Me.Labellistcount.Name = "Labellistcount"
        Me.Labellistcount.Size = New System.Drawing.Size(152, 20)
        Me.Labellistcount.TabIndex = 12
        Me.Labellistcount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.ForeColor = System.Drawing.Color.Blue
        Me.ListBox1.ItemHeight = 19
        Me.ListBox1.Location = New System.Drawing.Point(6, 30)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(176, 213)
        Me.ListBox1.TabIndex = 9
        '
        'Buttonlistdel
        '
        Me.Buttonlistdel.Location = New System.Drawing.Point(288, 80)
        Me.Buttonlistdel.Name = "Buttonlistdel"
        Me.Buttonlistdel.Size = New System.Drawing.Size(88, 23)
        Me.Buttonlistdel.TabIndex = 8
        Me.Buttonlistdel.Text = "リスト削除 F7"
        '
        'Buttonlistyomikomi
        '
        Me.Buttonlistyomikomi.Location = New System.Drawing.Point(188, 80)
        Me.Buttonlistyomikomi.Name = "Buttonlistyomikomi"
        Me.Buttonlistyomikomi.Size = New System.Drawing.Size(96, 23)
        Me.Buttonlistyomikomi.TabIndex = 7
        Me.Buttonlistyomikomi.Text = "リスト読込み F6"
        '
        'Buttonlisthozon
        '
        Me.Buttonlisthozon.Location = New System.Drawing.Point(288, 54)
        Me.Buttonlisthozon.Name = "Buttonlisthozon"
        Me.Buttonlisthozon.Size = New System.Drawing.Size(88, 23)
        Me.Buttonlisthozon.TabIndex = 6
        Me.Buttonlisthozon.Text = "リスト保存 F5"
        '
        'Buttonlistclear
        '
        Me.Buttonlistclear.Location = New System.Drawing.Point(188, 54)
        Me.Buttonlistclear.Name = "Buttonlistclear"
        Me.Buttonlistclear.Size = New System.Drawing.Size(96, 23)
        Me.Buttonlistclear.TabIndex = 5
        Me.Buttonlistclear.Text = "リストクリア F4"
        '
        'Buttondel
        '
        Me.Buttondel.Location = New System.Drawing.Point(280, 4)
        Me.Buttondel.Name = "Buttondel"
        Me.Buttondel.Size = New System.Drawing.Size(96, 23)
        Me.Buttondel.TabIndex = 4
        Me.Buttondel.Text = "画像削除 F3"
        '
        'ButtonF2
        '
        Me.ButtonF2.Location = New System.Drawing.Point(128, 4)
        Me.ButtonF2.Name = "ButtonF2"
        Me.ButtonF2.Size = New System.Drawing.Size(112, 23)
        Me.ButtonF2.TabIndex = 3
        Me.ButtonF2.Text = "ファイル読込み F2"
        '
        'ButtonF
        '
        Me.ButtonF.ForeColor = System.Drawing.Color.Blue
        Me.ButtonF.Location = New System.Drawing.Point(6, 4)
        Me.ButtonF.Name = "ButtonF"
        Me.ButtonF.Size = New System.Drawing.Size(112, 23)
        Me.ButtonF.TabIndex = 2
        Me.ButtonF.Text = "フォルダー読込み F1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.CheckBoxkotei2)
        Me.TabPage3.Controls.Add(Me.Buttonreset)
        Me.TabPage3.Controls.Add(Me.Buttonmoniset)
        Me.TabPage3.Controls.Add(Me.CheckBoxkeymukou)
        Me.TabPage3.Controls.Add(Me.Buttonms)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.TrackBarop)
        Me.TabPage3.Controls.Add(Me.CheckBoxop)
        Me.TabPage3.Controls.Add(Me.CheckBoxsort)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.CheckBoxsaidai2)
        Me.TabPage3.Controls.Add(Me.Buttonarea)
        Me.TabPage3.Controls.Add(Me.Labelhaiti)
        Me.TabPage3.Controls.Add(Me.GroupBoxhaiti)
        Me.TabPage3.Controls.Add(Me.Buttoniro)
        Me.TabPage3.Controls.Add(Me.CheckBoxhaikei)
        Me.TabPage3.Controls.Add(Me.CheckBoxrand)
        Me.TabPage3.Controls.Add(Me.CheckBoxkioku)
        Me.TabPage3.Controls.Add(Me.CheckBoxzenmen)
        Me.TabPage3.Controls.Add(Me.CheckBoxkieru)
        Me.TabPage3.Controls.Add(Me.CheckBoxkouka)
        Me.TabPage3.Controls.Add(Me.CheckBoxsettm)
        Me.TabPage3.Controls.Add(Me.CheckBoxf4tm)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(378, 264)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "各種設定 3"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(78, 240)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(11, 12)
        Me.Label14.TabIndex = 56
        Me.Label14.Text = "L"
        '
        'CheckBoxkotei2
        '
        Me.CheckBoxkotei2.AutoSize = True
        Me.CheckBoxkotei2.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxkotei2.Location = New System.Drawing.Point(76, 220)
        Me.CheckBoxkotei2.Name = "CheckBoxkotei2"
        Me.CheckBoxkotei2.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxkotei2.TabIndex = 55
        Me.CheckBoxkotei2.Text = "固定"
        Me.CheckBoxkotei2.UseVisualStyleBackColor = True
        '
        'Buttonreset
        '
        Me.Buttonreset.ForeColor = System.Drawing.Color.Blue
        Me.Buttonreset.Location = New System.Drawing.Point(217, 241)
        Me.Buttonreset.Name = "Buttonreset"
        Me.Buttonreset.Size = New System.Drawing.Size(88, 20)
        Me.Buttonreset.TabIndex = 54
        Me.Buttonreset.Text = "※設定初期化"
        Me.Buttonreset.UseVisualStyleBackColor = True
        '
        'Buttonmoniset
        '
        Me.Buttonmoniset.ForeColor = System.Drawing.Color.Blue
        Me.Buttonmoniset.Location = New System.Drawing.Point(216, 216)
        Me.Buttonmoniset.Name = "Buttonmoniset"
        Me.Buttonmoniset.Size = New System.Drawing.Size(88, 20)
        Me.Buttonmoniset.TabIndex = 53
        Me.Buttonmoniset.Text = "モニターリセット"
        Me.Buttonmoniset.UseVisualStyleBackColor = True
        '
        'CheckBoxkeymukou
        '
        Me.CheckBoxkeymukou.AutoSize = True
        Me.CheckBoxkeymukou.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxkeymukou.Location = New System.Drawing.Point(216, 174)
        Me.CheckBoxkeymukou.Name = "CheckBoxkeymukou"
        Me.CheckBoxkeymukou.Size = New System.Drawing.Size(122, 16)
        Me.CheckBoxkeymukou.TabIndex = 52
        Me.CheckBoxkeymukou.Text = "キーボード無効化 M"
        Me.CheckBoxkeymukou.UseVisualStyleBackColor = True
        '
        'Buttonms
        '
        Me.Buttonms.ForeColor = System.Drawing.Color.Blue
        Me.Buttonms.Location = New System.Drawing.Point(216, 192)
        Me.Buttonms.Name = "Buttonms"
        Me.Buttonms.Size = New System.Drawing.Size(88, 20)
        Me.Buttonms.TabIndex = 51
        Me.Buttonms.Text = "モニター切替え"
        Me.Buttonms.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(174, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "100%"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(174, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 16)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "50%"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrackBarop
        '
        Me.TrackBarop.Location = New System.Drawing.Point(128, 64)
        Me.TrackBarop.Maximum = 100
        Me.TrackBarop.Minimum = 10
        Me.TrackBarop.Name = "TrackBarop"
        Me.TrackBarop.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarop.Size = New System.Drawing.Size(45, 192)
        Me.TrackBarop.TabIndex = 48
        Me.TrackBarop.TickFrequency = 10
        Me.TrackBarop.Value = 10
        '
        'CheckBoxop
        '
        Me.CheckBoxop.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxop.Location = New System.Drawing.Point(128, 40)
        Me.CheckBoxop.Name = "CheckBoxop"
        Me.CheckBoxop.Size = New System.Drawing.Size(80, 24)
        Me.CheckBoxop.TabIndex = 47
        Me.CheckBoxop.Text = "透明度 O"
        '
        'CheckBoxsort
        '
        Me.CheckBoxsort.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxsort.Location = New System.Drawing.Point(216, 90)
        Me.CheckBoxsort.Name = "CheckBoxsort"
        Me.CheckBoxsort.Size = New System.Drawing.Size(104, 20)
        Me.CheckBoxsort.TabIndex = 46
        Me.CheckBoxsort.Text = "ファイルソート S"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(16, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Space"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(16, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Space 連打"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CheckBoxsaidai2
        '
        Me.CheckBoxsaidai2.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxsaidai2.Location = New System.Drawing.Point(16, 216)
        Me.CheckBoxsaidai2.Name = "CheckBoxsaidai2"
        Me.CheckBoxsaidai2.Size = New System.Drawing.Size(64, 24)
        Me.CheckBoxsaidai2.TabIndex = 43
        Me.CheckBoxsaidai2.Text = "最大化"
        '
        'Buttonarea
        '
        Me.Buttonarea.ForeColor = System.Drawing.Color.Blue
        Me.Buttonarea.Location = New System.Drawing.Point(16, 168)
        Me.Buttonarea.Name = "Buttonarea"
        Me.Buttonarea.Size = New System.Drawing.Size(74, 23)
        Me.Buttonarea.TabIndex = 42
        Me.Buttonarea.Text = "エリア切換え"
        '
        'Labelhaiti
        '
        Me.Labelhaiti.ForeColor = System.Drawing.Color.Blue
        Me.Labelhaiti.Location = New System.Drawing.Point(40, 144)
        Me.Labelhaiti.Name = "Labelhaiti"
        Me.Labelhaiti.Size = New System.Drawing.Size(54, 18)
        Me.Labelhaiti.TabIndex = 41
        Me.Labelhaiti.Text = "配置設定"
        Me.Labelhaiti.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxhaiti
        '
        Me.GroupBoxhaiti.Controls.Add(Me.Label13)
        Me.GroupBoxhaiti.Controls.Add(Me.Labelten9)
        Me.GroupBoxhaiti.Controls.Add(Me.Label2)
        Me.GroupBoxhaiti.Controls.Add(Me.RadioButtonc)
        Me.GroupBoxhaiti.Controls.Add(Me.RadioButtonbr)
        Me.GroupBoxhaiti.Controls.Add(Me.RadioButtontr)
        Me.GroupBoxhaiti.Controls.Add(Me.RadioButtonbl)
        Me.GroupBoxhaiti.Controls.Add(Me.RadioButtontl)
        Me.GroupBoxhaiti.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBoxhaiti.Location = New System.Drawing.Point(16, 40)
        Me.GroupBoxhaiti.Name = "GroupBoxhaiti"
        Me.GroupBoxhaiti.Size = New System.Drawing.Size(100, 100)
        Me.GroupBoxhaiti.TabIndex = 40
        Me.GroupBoxhaiti.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(69, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "3"
        '
        'Labelten9
        '
        Me.Labelten9.AutoSize = True
        Me.Labelten9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelten9.ForeColor = System.Drawing.Color.Blue
        Me.Labelten9.Location = New System.Drawing.Point(69, 11)
        Me.Labelten9.Name = "Labelten9"
        Me.Labelten9.Size = New System.Drawing.Size(14, 13)
        Me.Labelten9.TabIndex = 6
        Me.Labelten9.Text = "9"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(22, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "テンキー"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButtonc
        '
        Me.RadioButtonc.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonc.ForeColor = System.Drawing.Color.Blue
        Me.RadioButtonc.Location = New System.Drawing.Point(44, 48)
        Me.RadioButtonc.Name = "RadioButtonc"
        Me.RadioButtonc.Size = New System.Drawing.Size(30, 16)
        Me.RadioButtonc.TabIndex = 4
        Me.RadioButtonc.Text = "5"
        '
        'RadioButtonbr
        '
        Me.RadioButtonbr.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonbr.ForeColor = System.Drawing.Color.Blue
        Me.RadioButtonbr.Location = New System.Drawing.Point(84, 80)
        Me.RadioButtonbr.Name = "RadioButtonbr"
        Me.RadioButtonbr.Size = New System.Drawing.Size(14, 14)
        Me.RadioButtonbr.TabIndex = 3
        '
        'RadioButtontr
        '
        Me.RadioButtontr.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtontr.ForeColor = System.Drawing.Color.Blue
        Me.RadioButtontr.Location = New System.Drawing.Point(84, 10)
        Me.RadioButtontr.Name = "RadioButtontr"
        Me.RadioButtontr.Size = New System.Drawing.Size(14, 14)
        Me.RadioButtontr.TabIndex = 2
        '
        'RadioButtonbl
        '
        Me.RadioButtonbl.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonbl.ForeColor = System.Drawing.Color.Blue
        Me.RadioButtonbl.Location = New System.Drawing.Point(6, 78)
        Me.RadioButtonbl.Name = "RadioButtonbl"
        Me.RadioButtonbl.Size = New System.Drawing.Size(24, 16)
        Me.RadioButtonbl.TabIndex = 1
        Me.RadioButtonbl.Text = "1"
        '
        'RadioButtontl
        '
        Me.RadioButtontl.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtontl.ForeColor = System.Drawing.Color.Blue
        Me.RadioButtontl.Location = New System.Drawing.Point(6, 10)
        Me.RadioButtontl.Name = "RadioButtontl"
        Me.RadioButtontl.Size = New System.Drawing.Size(34, 16)
        Me.RadioButtontl.TabIndex = 0
        Me.RadioButtontl.Text = "7"
        '
        'Buttoniro
        '
        Me.Buttoniro.ForeColor = System.Drawing.Color.Blue
        Me.Buttoniro.Location = New System.Drawing.Point(120, 16)
        Me.Buttoniro.Name = "Buttoniro"
        Me.Buttoniro.Size = New System.Drawing.Size(64, 20)
        Me.Buttoniro.TabIndex = 39
        Me.Buttoniro.Text = "色選択 C"
        '
        'CheckBoxhaikei
        '
        Me.CheckBoxhaikei.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxhaikei.Location = New System.Drawing.Point(16, 16)
        Me.CheckBoxhaikei.Name = "CheckBoxhaikei"
        Me.CheckBoxhaikei.Size = New System.Drawing.Size(104, 20)
        Me.CheckBoxhaikei.TabIndex = 38
        Me.CheckBoxhaikei.Text = "背景色表示 H"
        '
        'CheckBoxrand
        '
        Me.CheckBoxrand.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxrand.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxrand.Location = New System.Drawing.Point(216, 69)
        Me.CheckBoxrand.Name = "CheckBoxrand"
        Me.CheckBoxrand.Size = New System.Drawing.Size(104, 20)
        Me.CheckBoxrand.TabIndex = 37
        Me.CheckBoxrand.Text = "ランダム再生 R"
        '
        'CheckBoxkioku
        '
        Me.CheckBoxkioku.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxkioku.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxkioku.Location = New System.Drawing.Point(216, 6)
        Me.CheckBoxkioku.Name = "CheckBoxkioku"
        Me.CheckBoxkioku.Size = New System.Drawing.Size(112, 20)
        Me.CheckBoxkioku.TabIndex = 36
        Me.CheckBoxkioku.Text = "記憶モード K"
        '
        'CheckBoxzenmen
        '
        Me.CheckBoxzenmen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxzenmen.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxzenmen.Location = New System.Drawing.Point(216, 111)
        Me.CheckBoxzenmen.Name = "CheckBoxzenmen"
        Me.CheckBoxzenmen.Size = New System.Drawing.Size(128, 20)
        Me.CheckBoxzenmen.TabIndex = 35
        Me.CheckBoxzenmen.Text = "最前面表示 T"
        '
        'CheckBoxkieru
        '
        Me.CheckBoxkieru.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxkieru.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxkieru.Location = New System.Drawing.Point(216, 48)
        Me.CheckBoxkieru.Name = "CheckBoxkieru"
        Me.CheckBoxkieru.Size = New System.Drawing.Size(104, 20)
        Me.CheckBoxkieru.TabIndex = 34
        Me.CheckBoxkieru.Text = "消えるモード X"
        '
        'CheckBoxkouka
        '
        Me.CheckBoxkouka.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxkouka.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxkouka.Location = New System.Drawing.Point(216, 27)
        Me.CheckBoxkouka.Name = "CheckBoxkouka"
        Me.CheckBoxkouka.Size = New System.Drawing.Size(88, 20)
        Me.CheckBoxkouka.TabIndex = 33
        Me.CheckBoxkouka.Text = "効果 F"
        '
        'CheckBoxsettm
        '
        Me.CheckBoxsettm.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxsettm.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxsettm.Location = New System.Drawing.Point(216, 153)
        Me.CheckBoxsettm.Name = "CheckBoxsettm"
        Me.CheckBoxsettm.Size = New System.Drawing.Size(144, 20)
        Me.CheckBoxsettm.TabIndex = 32
        Me.CheckBoxsettm.Text = "設定画面を前面に U"
        '
        'CheckBoxf4tm
        '
        Me.CheckBoxf4tm.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxf4tm.ForeColor = System.Drawing.Color.Blue
        Me.CheckBoxf4tm.Location = New System.Drawing.Point(216, 132)
        Me.CheckBoxf4tm.Name = "CheckBoxf4tm"
        Me.CheckBoxf4tm.Size = New System.Drawing.Size(150, 20)
        Me.CheckBoxf4tm.TabIndex = 31
        Me.CheckBoxf4tm.Text = "取出し画面を前面に Y"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Labelyomifldname)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.ListBox4)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Buttonf4)
        Me.TabPage4.Controls.Add(Me.Buttondeltouroku)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.ListBox3)
        Me.TabPage4.Controls.Add(Me.Labelfldname)
        Me.TabPage4.Controls.Add(Me.Buttonfldtouroku)
        Me.TabPage4.Controls.Add(Me.Buttonfldyomikomi)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(378, 264)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "登録フォルダー 4"
        '
        'Labelyomifldname
        '
        Me.Labelyomifldname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelyomifldname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelyomifldname.ForeColor = System.Drawing.Color.Blue
        Me.Labelyomifldname.Location = New System.Drawing.Point(224, 242)
        Me.Labelyomifldname.Name = "Labelyomifldname"
        Me.Labelyomifldname.Size = New System.Drawing.Size(144, 20)
        Me.Labelyomifldname.TabIndex = 11
        Me.Labelyomifldname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(152, 242)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 20)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "フォルダー名"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(8, 242)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 16)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "再生中フォルダー"
        '
        'ListBox4
        '
        Me.ListBox4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox4.ForeColor = System.Drawing.Color.Blue
        Me.ListBox4.ItemHeight = 12
        Me.ListBox4.Location = New System.Drawing.Point(8, 184)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(360, 52)
        Me.ListBox4.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(8, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 23)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "登録フォルダー一覧"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Buttonf4
        '
        Me.Buttonf4.ForeColor = System.Drawing.Color.Blue
        Me.Buttonf4.Location = New System.Drawing.Point(296, 6)
        Me.Buttonf4.Name = "Buttonf4"
        Me.Buttonf4.Size = New System.Drawing.Size(80, 23)
        Me.Buttonf4.TabIndex = 6
        Me.Buttonf4.Text = "リストクリア F4"
        '
        'Buttondeltouroku
        '
        Me.Buttondeltouroku.ForeColor = System.Drawing.Color.Blue
        Me.Buttondeltouroku.Location = New System.Drawing.Point(216, 6)
        Me.Buttondeltouroku.Name = "Buttondeltouroku"
        Me.Buttondeltouroku.Size = New System.Drawing.Size(72, 23)
        Me.Buttondeltouroku.TabIndex = 5
        Me.Buttondeltouroku.Text = "登録削除"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(152, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 20)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "フォルダー名"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListBox3
        '
        Me.ListBox3.AllowDrop = True
        Me.ListBox3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox3.ForeColor = System.Drawing.Color.Blue
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(8, 56)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(360, 124)
        Me.ListBox3.TabIndex = 3
        '
        'Labelfldname
        '
        Me.Labelfldname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelfldname.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Labelfldname.ForeColor = System.Drawing.Color.Blue
        Me.Labelfldname.Location = New System.Drawing.Point(224, 32)
        Me.Labelfldname.Name = "Labelfldname"
        Me.Labelfldname.Size = New System.Drawing.Size(144, 20)
        Me.Labelfldname.TabIndex = 2
        Me.Labelfldname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Buttonfldtouroku
        '
        Me.Buttonfldtouroku.ForeColor = System.Drawing.Color.Blue
        Me.Buttonfldtouroku.Location = New System.Drawing.Point(112, 6)
        Me.Buttonfldtouroku.Name = "Buttonfldtouroku"
        Me.Buttonfldtouroku.Size = New System.Drawing.Size(96, 23)
        Me.Buttonfldtouroku.TabIndex = 1
        Me.Buttonfldtouroku.Text = "フォルダー登録"
        '
        'Buttonfldyomikomi
        '
        Me.Buttonfldyomikomi.ForeColor = System.Drawing.Color.Blue
        Me.Buttonfldyomikomi.Location = New System.Drawing.Point(8, 6)
        Me.Buttonfldyomikomi.Name = "Buttonfldyomikomi"
        Me.Buttonfldyomikomi.Size = New System.Drawing.Size(96, 23)
        Me.Buttonfldyomikomi.TabIndex = 0
        Me.Buttonfldyomikomi.Text = "フォルダー読込み"
        '
        'Buttonhozon
        '
        Me.Buttonhozon.ForeColor = System.Drawing.Color.Blue
        Me.Buttonhozon.Location = New System.Drawing.Point(214, 32)
        Me.Buttonhozon.Name = "Buttonhozon"
        Me.Buttonhozon.Size = New System.Drawing.Size(90, 23)
        Me.Buttonhozon.TabIndex = 3
        Me.Buttonhozon.Text = "設定保存 Ctrl"
        '
        'Buttonend
        '
        Me.Buttonend.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Buttonend.ForeColor = System.Drawing.Color.Blue
        Me.Buttonend.Location = New System.Drawing.Point(314, 32)
        Me.Buttonend.Name = "Buttonend"
        Me.Buttonend.Size = New System.Drawing.Size(80, 23)
        Me.Buttonend.TabIndex = 5
        Me.Buttonend.Text = "終了 Esc"
        '
        'Buttonsaisei
        '
        Me.Buttonsaisei.ForeColor = System.Drawing.Color.Blue
        Me.Buttonsaisei.Location = New System.Drawing.Point(78, 56)
        Me.Buttonsaisei.Name = "Buttonsaisei"
        Me.Buttonsaisei.Size = New System.Drawing.Size(66, 23)
        Me.Buttonsaisei.TabIndex = 6
        Me.Buttonsaisei.Text = "再生↑"
        '
        'Buttonstop
        '
        Me.Buttonstop.ForeColor = System.Drawing.Color.Blue
        Me.Buttonstop.Location = New System.Drawing.Point(8, 56)
        Me.Buttonstop.Name = "Buttonstop"
        Me.Buttonstop.Size = New System.Drawing.Size(66, 23)
        Me.Buttonstop.TabIndex = 7
        Me.Buttonstop.Text = "停止↓"
        '
        'Buttontugi
        '
        Me.Buttontugi.ForeColor = System.Drawing.Color.Blue
        Me.Buttontugi.Location = New System.Drawing.Point(218, 56)
        Me.Buttontugi.Name = "Buttontugi"
        Me.Buttontugi.Size = New System.Drawing.Size(66, 23)
        Me.Buttontugi.TabIndex = 8
        Me.Buttontugi.Text = "次画像→"
        '
        'Buttonmae
        '
        Me.Buttonmae.ForeColor = System.Drawing.Color.Blue
        Me.Buttonmae.Location = New System.Drawing.Point(148, 56)
        Me.Buttonmae.Name = "Buttonmae"
        Me.Buttonmae.Size = New System.Drawing.Size(66, 23)
        Me.Buttonmae.TabIndex = 9
        Me.Buttonmae.Text = "前画像←"
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(8, 104)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(384, 45)
        Me.TrackBar1.SmallChange = 0
        Me.TrackBar1.TabIndex = 11
        '
        'Labelsinkou
        '
        Me.Labelsinkou.ForeColor = System.Drawing.Color.Blue
        Me.Labelsinkou.Location = New System.Drawing.Point(152, 88)
        Me.Labelsinkou.Name = "Labelsinkou"
        Me.Labelsinkou.Size = New System.Drawing.Size(100, 14)
        Me.Labelsinkou.TabIndex = 12
        Me.Labelsinkou.Text = "進行状況"
        Me.Labelsinkou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Labelsinkouhyouji
        '
        Me.Labelsinkouhyouji.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Labelsinkouhyouji.ForeColor = System.Drawing.Color.Blue
        Me.Labelsinkouhyouji.Location = New System.Drawing.Point(312, 88)
        Me.Labelsinkouhyouji.Name = "Labelsinkouhyouji"
        Me.Labelsinkouhyouji.Size = New System.Drawing.Size(80, 16)
        Me.Labelsinkouhyouji.TabIndex = 13
        Me.Labelsinkouhyouji.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Buttontoridasi
        '
        Me.Buttontoridasi.ForeColor = System.Drawing.Color.Blue
        Me.Buttontoridasi.Location = New System.Drawing.Point(288, 56)
        Me.Buttontoridasi.Name = "Buttontoridasi"
        Me.Buttontoridasi.Size = New System.Drawing.Size(106, 23)
        Me.Buttontoridasi.TabIndex = 14
        Me.Buttontoridasi.Text = "画像取出し Enter"
        '
        'Buttonhelp
        '
        Me.Buttonhelp.ForeColor = System.Drawing.Color.Blue
        Me.Buttonhelp.Location = New System.Drawing.Point(114, 32)
        Me.Buttonhelp.Name = "Buttonhelp"
        Me.Buttonhelp.Size = New System.Drawing.Size(88, 23)
        Me.Buttonhelp.TabIndex = 15
        Me.Buttonhelp.Text = "ヘルプ表示 Q"
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Multiselect = True
        '
        'Buttonsm
        '
        Me.Buttonsm.ForeColor = System.Drawing.Color.Blue
        Me.Buttonsm.Location = New System.Drawing.Point(8, 32)
        Me.Buttonsm.Name = "Buttonsm"
        Me.Buttonsm.Size = New System.Drawing.Size(96, 23)
        Me.Buttonsm.TabIndex = 16
        Me.Buttonsm.Text = "収集モード F10"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "フォルダーの選択"
        Me.SaveFileDialog1.OverwritePrompt = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 30000
        '
        'Form2
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(400, 445)
        Me.Controls.Add(Me.Buttonsm)
        Me.Controls.Add(Me.Buttonhelp)
        Me.Controls.Add(Me.Buttontoridasi)
        Me.Controls.Add(Me.Labelsinkouhyouji)
        Me.Controls.Add(Me.Labelsinkou)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Buttonmae)
        Me.Controls.Add(Me.Buttontugi)
        Me.Controls.Add(Me.Buttonstop)
        Me.Controls.Add(Me.Buttonsaisei)
        Me.Controls.Add(Me.Buttonend)
        Me.Controls.Add(Me.Buttonhozon)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Labelapname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form2"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TrackBarleft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBartop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBartakasa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarhaba, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarjikan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.TrackBarop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxhaiti.ResumeLayout(False)
        Me.GroupBoxhaiti.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
