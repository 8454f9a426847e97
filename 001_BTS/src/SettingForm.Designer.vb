<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingForm))
        Me.Label3_G1 = New System.Windows.Forms.Label()
        Me.Button1_G1 = New System.Windows.Forms.Button()
        Me.Label9_G2 = New System.Windows.Forms.Label()
        Me.NumericUpDown7_G2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown5_G2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown6_G2 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox3_G2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2_G2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox2_G1 = New System.Windows.Forms.TextBox()
        Me.Label2_G1 = New System.Windows.Forms.Label()
        Me.Label1_G1 = New System.Windows.Forms.Label()
        Me.TextBox1_G1 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label8_G2 = New System.Windows.Forms.Label()
        Me.Label7_G2 = New System.Windows.Forms.Label()
        Me.Label4_G2 = New System.Windows.Forms.Label()
        Me.NumericUpDown1_G2 = New System.Windows.Forms.NumericUpDown()
        Me.Label1_G2 = New System.Windows.Forms.Label()
        Me.Label6_G2 = New System.Windows.Forms.Label()
        Me.CheckBox1_G2 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown4_G2 = New System.Windows.Forms.NumericUpDown()
        Me.Label3_G2 = New System.Windows.Forms.Label()
        Me.Label5_G2 = New System.Windows.Forms.Label()
        Me.NumericUpDown2_G2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3_G2 = New System.Windows.Forms.NumericUpDown()
        Me.Label2_G2 = New System.Windows.Forms.Label()
        Me.RadioButton2_G2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1_G2 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown10 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button2_G3 = New System.Windows.Forms.Button()
        Me.Button1_G3 = New System.Windows.Forms.Button()
        Me.TabControl1_G3 = New System.Windows.Forms.TabControl()
        Me.TabPage1_G3 = New System.Windows.Forms.TabPage()
        Me.TabPage2_G3 = New System.Windows.Forms.TabPage()
        Me.TabPage3_G3 = New System.Windows.Forms.TabPage()
        Me.TabPage4_G3 = New System.Windows.Forms.TabPage()
        Me.TabPage5_G3 = New System.Windows.Forms.TabPage()
        Me.TabPage6_G3 = New System.Windows.Forms.TabPage()
        Me.Other_G3 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.NumericUpDown13 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        CType(Me.NumericUpDown7_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3_G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1_G3.SuspendLayout()
        Me.Other_G3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumericUpDown13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3_G1
        '
        Me.Label3_G1.AutoSize = True
        Me.Label3_G1.ForeColor = System.Drawing.Color.Red
        Me.Label3_G1.Location = New System.Drawing.Point(38, 40)
        Me.Label3_G1.Name = "Label3_G1"
        Me.Label3_G1.Size = New System.Drawing.Size(218, 12)
        Me.Label3_G1.TabIndex = 7
        Me.Label3_G1.Text = "※認証ボタンからユーザー認証をしてください。"
        '
        'Button1_G1
        '
        Me.Button1_G1.BackColor = System.Drawing.Color.Gainsboro
        Me.Button1_G1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1_G1.Location = New System.Drawing.Point(307, 14)
        Me.Button1_G1.Name = "Button1_G1"
        Me.Button1_G1.Size = New System.Drawing.Size(62, 36)
        Me.Button1_G1.TabIndex = 6
        Me.Button1_G1.Text = "認証"
        Me.Button1_G1.UseVisualStyleBackColor = False
        '
        'Label9_G2
        '
        Me.Label9_G2.AutoSize = True
        Me.Label9_G2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9_G2.Location = New System.Drawing.Point(430, 212)
        Me.Label9_G2.Name = "Label9_G2"
        Me.Label9_G2.Size = New System.Drawing.Size(33, 11)
        Me.Label9_G2.TabIndex = 16
        Me.Label9_G2.Text = "秒から"
        Me.Label9_G2.Visible = False
        '
        'NumericUpDown7_G2
        '
        Me.NumericUpDown7_G2.Enabled = False
        Me.NumericUpDown7_G2.Location = New System.Drawing.Point(382, 204)
        Me.NumericUpDown7_G2.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumericUpDown7_G2.Minimum = New Decimal(New Integer() {53, 0, 0, 0})
        Me.NumericUpDown7_G2.Name = "NumericUpDown7_G2"
        Me.NumericUpDown7_G2.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown7_G2.TabIndex = 15
        Me.NumericUpDown7_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown7_G2.Value = New Decimal(New Integer() {53, 0, 0, 0})
        Me.NumericUpDown7_G2.Visible = False
        '
        'NumericUpDown5_G2
        '
        Me.NumericUpDown5_G2.Location = New System.Drawing.Point(160, 107)
        Me.NumericUpDown5_G2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown5_G2.Name = "NumericUpDown5_G2"
        Me.NumericUpDown5_G2.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown5_G2.TabIndex = 8
        Me.NumericUpDown5_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown5_G2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'NumericUpDown6_G2
        '
        Me.NumericUpDown6_G2.Enabled = False
        Me.NumericUpDown6_G2.Location = New System.Drawing.Point(160, 133)
        Me.NumericUpDown6_G2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown6_G2.Name = "NumericUpDown6_G2"
        Me.NumericUpDown6_G2.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown6_G2.TabIndex = 6
        Me.NumericUpDown6_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown6_G2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'CheckBox3_G2
        '
        Me.CheckBox3_G2.AutoSize = True
        Me.CheckBox3_G2.Location = New System.Drawing.Point(28, 134)
        Me.CheckBox3_G2.Name = "CheckBox3_G2"
        Me.CheckBox3_G2.Size = New System.Drawing.Size(101, 16)
        Me.CheckBox3_G2.TabIndex = 7
        Me.CheckBox3_G2.Text = "購入タイムアウト"
        Me.CheckBox3_G2.UseVisualStyleBackColor = True
        '
        'CheckBox2_G2
        '
        Me.CheckBox2_G2.AutoSize = True
        Me.CheckBox2_G2.Checked = True
        Me.CheckBox2_G2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2_G2.Location = New System.Drawing.Point(28, 108)
        Me.CheckBox2_G2.Name = "CheckBox2_G2"
        Me.CheckBox2_G2.Size = New System.Drawing.Size(99, 16)
        Me.CheckBox2_G2.TabIndex = 6
        Me.CheckBox2_G2.Text = "リトライエントリー"
        Me.CheckBox2_G2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Label3_G1)
        Me.GroupBox1.Controls.Add(Me.Button1_G1)
        Me.GroupBox1.Controls.Add(Me.TextBox2_G1)
        Me.GroupBox1.Controls.Add(Me.Label2_G1)
        Me.GroupBox1.Controls.Add(Me.Label1_G1)
        Me.GroupBox1.Controls.Add(Me.TextBox1_G1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 60)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ユーザー認証"
        '
        'TextBox2_G1
        '
        Me.TextBox2_G1.Enabled = False
        Me.TextBox2_G1.Location = New System.Drawing.Point(208, 15)
        Me.TextBox2_G1.Name = "TextBox2_G1"
        Me.TextBox2_G1.Size = New System.Drawing.Size(83, 19)
        Me.TextBox2_G1.TabIndex = 4
        Me.TextBox2_G1.Text = "未認証"
        Me.TextBox2_G1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2_G1
        '
        Me.Label2_G1.AutoSize = True
        Me.Label2_G1.Location = New System.Drawing.Point(148, 18)
        Me.Label2_G1.Name = "Label2_G1"
        Me.Label2_G1.Size = New System.Drawing.Size(57, 12)
        Me.Label2_G1.TabIndex = 5
        Me.Label2_G1.Text = "ユーザー名"
        '
        'Label1_G1
        '
        Me.Label1_G1.AutoSize = True
        Me.Label1_G1.Location = New System.Drawing.Point(38, 18)
        Me.Label1_G1.Name = "Label1_G1"
        Me.Label1_G1.Size = New System.Drawing.Size(16, 12)
        Me.Label1_G1.TabIndex = 4
        Me.Label1_G1.Text = "ID"
        '
        'TextBox1_G1
        '
        Me.TextBox1_G1.Enabled = False
        Me.TextBox1_G1.Location = New System.Drawing.Point(64, 14)
        Me.TextBox1_G1.Name = "TextBox1_G1"
        Me.TextBox1_G1.Size = New System.Drawing.Size(72, 19)
        Me.TextBox1_G1.TabIndex = 2
        Me.TextBox1_G1.Text = "未認証"
        Me.TextBox1_G1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(Me.Label8_G2)
        Me.GroupBox2.Controls.Add(Me.Label7_G2)
        Me.GroupBox2.Controls.Add(Me.Label4_G2)
        Me.GroupBox2.Controls.Add(Me.Label9_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown6_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1_G2)
        Me.GroupBox2.Controls.Add(Me.CheckBox3_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown7_G2)
        Me.GroupBox2.Controls.Add(Me.Label1_G2)
        Me.GroupBox2.Controls.Add(Me.Label6_G2)
        Me.GroupBox2.Controls.Add(Me.CheckBox1_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown5_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown4_G2)
        Me.GroupBox2.Controls.Add(Me.Label3_G2)
        Me.GroupBox2.Controls.Add(Me.Label5_G2)
        Me.GroupBox2.Controls.Add(Me.CheckBox2_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown2_G2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown3_G2)
        Me.GroupBox2.Controls.Add(Me.Label2_G2)
        Me.GroupBox2.Controls.Add(Me.RadioButton2_G2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1_G2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 78)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 162)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "エントリー設定"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(343, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "秒間"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(293, 105)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(42, 19)
        Me.NumericUpDown1.TabIndex = 40
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label8_G2
        '
        Me.Label8_G2.AutoSize = True
        Me.Label8_G2.Location = New System.Drawing.Point(217, 135)
        Me.Label8_G2.Name = "Label8_G2"
        Me.Label8_G2.Size = New System.Drawing.Size(146, 12)
        Me.Label8_G2.TabIndex = 39
        Me.Label8_G2.Text = "秒以降の初回エントリーをパス"
        '
        'Label7_G2
        '
        Me.Label7_G2.AutoSize = True
        Me.Label7_G2.Location = New System.Drawing.Point(217, 109)
        Me.Label7_G2.Name = "Label7_G2"
        Me.Label7_G2.Size = New System.Drawing.Size(78, 12)
        Me.Label7_G2.TabIndex = 38
        Me.Label7_G2.Text = "秒間　ﾏｰﾁﾝ中"
        '
        'Label4_G2
        '
        Me.Label4_G2.AutoSize = True
        Me.Label4_G2.ForeColor = System.Drawing.Color.DimGray
        Me.Label4_G2.Location = New System.Drawing.Point(13, 67)
        Me.Label4_G2.Name = "Label4_G2"
        Me.Label4_G2.Size = New System.Drawing.Size(341, 12)
        Me.Label4_G2.TabIndex = 37
        Me.Label4_G2.Text = "--------------------------------------------------------"
        '
        'NumericUpDown1_G2
        '
        Me.NumericUpDown1_G2.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown1_G2.Location = New System.Drawing.Point(122, 18)
        Me.NumericUpDown1_G2.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.NumericUpDown1_G2.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown1_G2.Name = "NumericUpDown1_G2"
        Me.NumericUpDown1_G2.Size = New System.Drawing.Size(111, 19)
        Me.NumericUpDown1_G2.TabIndex = 16
        Me.NumericUpDown1_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1_G2.ThousandsSeparator = True
        Me.NumericUpDown1_G2.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label1_G2
        '
        Me.Label1_G2.AutoSize = True
        Me.Label1_G2.Location = New System.Drawing.Point(247, 24)
        Me.Label1_G2.Name = "Label1_G2"
        Me.Label1_G2.Size = New System.Drawing.Size(17, 12)
        Me.Label1_G2.TabIndex = 17
        Me.Label1_G2.Text = "円"
        '
        'Label6_G2
        '
        Me.Label6_G2.AutoSize = True
        Me.Label6_G2.Location = New System.Drawing.Point(343, 83)
        Me.Label6_G2.Name = "Label6_G2"
        Me.Label6_G2.Size = New System.Drawing.Size(17, 12)
        Me.Label6_G2.TabIndex = 15
        Me.Label6_G2.Text = "倍"
        '
        'CheckBox1_G2
        '
        Me.CheckBox1_G2.AutoSize = True
        Me.CheckBox1_G2.Location = New System.Drawing.Point(28, 82)
        Me.CheckBox1_G2.Name = "CheckBox1_G2"
        Me.CheckBox1_G2.Size = New System.Drawing.Size(94, 16)
        Me.CheckBox1_G2.TabIndex = 12
        Me.CheckBox1_G2.Text = "ﾏｰﾁﾝ切り替え"
        Me.CheckBox1_G2.UseVisualStyleBackColor = True
        '
        'NumericUpDown4_G2
        '
        Me.NumericUpDown4_G2.DecimalPlaces = 1
        Me.NumericUpDown4_G2.Enabled = False
        Me.NumericUpDown4_G2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown4_G2.Location = New System.Drawing.Point(293, 81)
        Me.NumericUpDown4_G2.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDown4_G2.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDown4_G2.Name = "NumericUpDown4_G2"
        Me.NumericUpDown4_G2.Size = New System.Drawing.Size(42, 19)
        Me.NumericUpDown4_G2.TabIndex = 14
        Me.NumericUpDown4_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown4_G2.Value = New Decimal(New Integer() {20, 0, 0, 65536})
        '
        'Label3_G2
        '
        Me.Label3_G2.AutoSize = True
        Me.Label3_G2.Location = New System.Drawing.Point(257, 49)
        Me.Label3_G2.Name = "Label3_G2"
        Me.Label3_G2.Size = New System.Drawing.Size(77, 12)
        Me.Label3_G2.TabIndex = 11
        Me.Label3_G2.Text = "％（複利運用）"
        '
        'Label5_G2
        '
        Me.Label5_G2.AutoSize = True
        Me.Label5_G2.Location = New System.Drawing.Point(217, 83)
        Me.Label5_G2.Name = "Label5_G2"
        Me.Label5_G2.Size = New System.Drawing.Size(57, 12)
        Me.Label5_G2.TabIndex = 13
        Me.Label5_G2.Text = "回、　倍率"
        '
        'NumericUpDown2_G2
        '
        Me.NumericUpDown2_G2.DecimalPlaces = 1
        Me.NumericUpDown2_G2.Enabled = False
        Me.NumericUpDown2_G2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown2_G2.Location = New System.Drawing.Point(199, 47)
        Me.NumericUpDown2_G2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown2_G2.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown2_G2.Name = "NumericUpDown2_G2"
        Me.NumericUpDown2_G2.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown2_G2.TabIndex = 11
        Me.NumericUpDown2_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown2_G2.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'NumericUpDown3_G2
        '
        Me.NumericUpDown3_G2.Enabled = False
        Me.NumericUpDown3_G2.Location = New System.Drawing.Point(160, 80)
        Me.NumericUpDown3_G2.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.NumericUpDown3_G2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3_G2.Name = "NumericUpDown3_G2"
        Me.NumericUpDown3_G2.Size = New System.Drawing.Size(44, 19)
        Me.NumericUpDown3_G2.TabIndex = 12
        Me.NumericUpDown3_G2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown3_G2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2_G2
        '
        Me.Label2_G2.AutoSize = True
        Me.Label2_G2.Location = New System.Drawing.Point(120, 49)
        Me.Label2_G2.Name = "Label2_G2"
        Me.Label2_G2.Size = New System.Drawing.Size(63, 12)
        Me.Label2_G2.TabIndex = 11
        Me.Label2_G2.Text = "口座残高の"
        '
        'RadioButton2_G2
        '
        Me.RadioButton2_G2.AutoSize = True
        Me.RadioButton2_G2.Location = New System.Drawing.Point(28, 47)
        Me.RadioButton2_G2.Name = "RadioButton2_G2"
        Me.RadioButton2_G2.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton2_G2.TabIndex = 11
        Me.RadioButton2_G2.Text = "変動掛金"
        Me.RadioButton2_G2.UseVisualStyleBackColor = True
        '
        'RadioButton1_G2
        '
        Me.RadioButton1_G2.AutoSize = True
        Me.RadioButton1_G2.Checked = True
        Me.RadioButton1_G2.Location = New System.Drawing.Point(28, 18)
        Me.RadioButton1_G2.Name = "RadioButton1_G2"
        Me.RadioButton1_G2.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton1_G2.TabIndex = 10
        Me.RadioButton1_G2.TabStop = True
        Me.RadioButton1_G2.Text = "固定掛金"
        Me.RadioButton1_G2.UseVisualStyleBackColor = True
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Increment = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown8.Location = New System.Drawing.Point(117, 16)
        Me.NumericUpDown8.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(111, 19)
        Me.NumericUpDown8.TabIndex = 10
        Me.NumericUpDown8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown8.ThousandsSeparator = True
        Me.NumericUpDown8.Value = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(234, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "円"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.CheckBox14)
        Me.GroupBox4.Controls.Add(Me.CheckBox13)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.GroupBox4.Controls.Add(Me.Panel1)
        Me.GroupBox4.Controls.Add(Me.CheckBox12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.NumericUpDown8)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(426, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(268, 316)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "資金管理設定"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("ＭＳ 明朝", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(216, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(46, 22)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "取得"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.DimGray
        Me.Label32.Location = New System.Drawing.Point(6, 189)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(245, 12)
        Me.Label32.TabIndex = 37
        Me.Label32.Text = "----------------------------------------"
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(17, 203)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(75, 16)
        Me.CheckBox14.TabIndex = 15
        Me.CheckBox14.Text = "ストップロス"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(17, 80)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(67, 16)
        Me.CheckBox13.TabIndex = 15
        Me.CheckBox13.Text = "勝ち逃げ"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.DimGray
        Me.Label31.Location = New System.Drawing.Point(9, 66)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(245, 12)
        Me.Label31.TabIndex = 36
        Me.Label31.Text = "----------------------------------------"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton5)
        Me.Panel2.Controls.Add(Me.NumericUpDown11)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.RadioButton6)
        Me.Panel2.Controls.Add(Me.NumericUpDown12)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.TextBox4)
        Me.Panel2.Enabled = False
        Me.Panel2.Location = New System.Drawing.Point(20, 204)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(220, 105)
        Me.Panel2.TabIndex = 35
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Location = New System.Drawing.Point(13, 21)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(67, 16)
        Me.RadioButton5.TabIndex = 17
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "割合　－"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'NumericUpDown11
        '
        Me.NumericUpDown11.DecimalPlaces = 1
        Me.NumericUpDown11.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown11.Location = New System.Drawing.Point(93, 21)
        Me.NumericUpDown11.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Size = New System.Drawing.Size(47, 19)
        Me.NumericUpDown11.TabIndex = 18
        Me.NumericUpDown11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown11.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(146, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 12)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "％"
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(13, 48)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(67, 16)
        Me.RadioButton6.TabIndex = 20
        Me.RadioButton6.Text = "金額　－"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'NumericUpDown12
        '
        Me.NumericUpDown12.Enabled = False
        Me.NumericUpDown12.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown12.Location = New System.Drawing.Point(93, 47)
        Me.NumericUpDown12.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.NumericUpDown12.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Size = New System.Drawing.Size(82, 19)
        Me.NumericUpDown12.TabIndex = 21
        Me.NumericUpDown12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown12.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(182, 50)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 12)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "円"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(118, 80)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(99, 12)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "円以下で取引終了"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(13, 77)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(99, 19)
        Me.TextBox4.TabIndex = 11
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.NumericUpDown9)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.NumericUpDown10)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(20, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(220, 105)
        Me.Panel1.TabIndex = 34
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(13, 21)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(67, 16)
        Me.RadioButton3.TabIndex = 17
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "割合　＋"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.DecimalPlaces = 1
        Me.NumericUpDown9.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown9.Location = New System.Drawing.Point(93, 20)
        Me.NumericUpDown9.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(47, 19)
        Me.NumericUpDown9.TabIndex = 18
        Me.NumericUpDown9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown9.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(146, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "％"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(13, 48)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(67, 16)
        Me.RadioButton4.TabIndex = 20
        Me.RadioButton4.Text = "金額　＋"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'NumericUpDown10
        '
        Me.NumericUpDown10.Enabled = False
        Me.NumericUpDown10.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown10.Location = New System.Drawing.Point(93, 47)
        Me.NumericUpDown10.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.NumericUpDown10.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Size = New System.Drawing.Size(82, 19)
        Me.NumericUpDown10.TabIndex = 21
        Me.NumericUpDown10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown10.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(181, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "円"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(118, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 12)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "円以上で取引終了"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(13, 77)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(99, 19)
        Me.TextBox3.TabIndex = 11
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(16, 45)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(161, 16)
        Me.CheckBox12.TabIndex = 14
        Me.CheckBox12.Text = "営業日毎に更新 [翌朝８時]"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "開始口座残高"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox3.Controls.Add(Me.Button2_G3)
        Me.GroupBox3.Controls.Add(Me.Button1_G3)
        Me.GroupBox3.Controls.Add(Me.TabControl1_G3)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 246)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(408, 235)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "稼働時間設定"
        '
        'Button2_G3
        '
        Me.Button2_G3.Location = New System.Drawing.Point(209, 197)
        Me.Button2_G3.Name = "Button2_G3"
        Me.Button2_G3.Size = New System.Drawing.Size(134, 32)
        Me.Button2_G3.TabIndex = 27
        Me.Button2_G3.Text = "全部チェックを外す"
        Me.Button2_G3.UseVisualStyleBackColor = True
        '
        'Button1_G3
        '
        Me.Button1_G3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1_G3.Location = New System.Drawing.Point(34, 197)
        Me.Button1_G3.Name = "Button1_G3"
        Me.Button1_G3.Size = New System.Drawing.Size(141, 32)
        Me.Button1_G3.TabIndex = 26
        Me.Button1_G3.Text = "全部チェックする"
        Me.Button1_G3.UseVisualStyleBackColor = True
        '
        'TabControl1_G3
        '
        Me.TabControl1_G3.Controls.Add(Me.TabPage1_G3)
        Me.TabControl1_G3.Controls.Add(Me.TabPage2_G3)
        Me.TabControl1_G3.Controls.Add(Me.TabPage3_G3)
        Me.TabControl1_G3.Controls.Add(Me.TabPage4_G3)
        Me.TabControl1_G3.Controls.Add(Me.TabPage5_G3)
        Me.TabControl1_G3.Controls.Add(Me.TabPage6_G3)
        Me.TabControl1_G3.Controls.Add(Me.Other_G3)
        Me.TabControl1_G3.Location = New System.Drawing.Point(36, 18)
        Me.TabControl1_G3.Name = "TabControl1_G3"
        Me.TabControl1_G3.SelectedIndex = 0
        Me.TabControl1_G3.Size = New System.Drawing.Size(302, 173)
        Me.TabControl1_G3.TabIndex = 25
        '
        'TabPage1_G3
        '
        Me.TabPage1_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1_G3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1_G3.Name = "TabPage1_G3"
        Me.TabPage1_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1_G3.Size = New System.Drawing.Size(294, 147)
        Me.TabPage1_G3.TabIndex = 0
        Me.TabPage1_G3.Text = "月曜"
        '
        'TabPage2_G3
        '
        Me.TabPage2_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2_G3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2_G3.Name = "TabPage2_G3"
        Me.TabPage2_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2_G3.Size = New System.Drawing.Size(294, 147)
        Me.TabPage2_G3.TabIndex = 1
        Me.TabPage2_G3.Text = "火曜"
        '
        'TabPage3_G3
        '
        Me.TabPage3_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3_G3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3_G3.Name = "TabPage3_G3"
        Me.TabPage3_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3_G3.Size = New System.Drawing.Size(294, 147)
        Me.TabPage3_G3.TabIndex = 2
        Me.TabPage3_G3.Text = "水曜"
        '
        'TabPage4_G3
        '
        Me.TabPage4_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage4_G3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4_G3.Name = "TabPage4_G3"
        Me.TabPage4_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4_G3.Size = New System.Drawing.Size(294, 147)
        Me.TabPage4_G3.TabIndex = 3
        Me.TabPage4_G3.Text = "木曜"
        '
        'TabPage5_G3
        '
        Me.TabPage5_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage5_G3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5_G3.Name = "TabPage5_G3"
        Me.TabPage5_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5_G3.Size = New System.Drawing.Size(294, 147)
        Me.TabPage5_G3.TabIndex = 4
        Me.TabPage5_G3.Text = "金曜"
        '
        'TabPage6_G3
        '
        Me.TabPage6_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage6_G3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6_G3.Name = "TabPage6_G3"
        Me.TabPage6_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6_G3.Size = New System.Drawing.Size(294, 147)
        Me.TabPage6_G3.TabIndex = 5
        Me.TabPage6_G3.Text = "土曜"
        '
        'Other_G3
        '
        Me.Other_G3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Other_G3.Controls.Add(Me.Label1)
        Me.Other_G3.Location = New System.Drawing.Point(4, 22)
        Me.Other_G3.Name = "Other_G3"
        Me.Other_G3.Padding = New System.Windows.Forms.Padding(3)
        Me.Other_G3.Size = New System.Drawing.Size(294, 147)
        Me.Other_G3.TabIndex = 6
        Me.Other_G3.Text = "その他"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(2, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(290, 48)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Coming Soon...."
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown13)
        Me.GroupBox5.Location = New System.Drawing.Point(426, 436)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(268, 45)
        Me.GroupBox5.TabIndex = 12
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "判定タイミング"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(121, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 12)
        Me.Label19.TabIndex = 40
        Me.Label19.Text = "ミリ秒"
        '
        'NumericUpDown13
        '
        Me.NumericUpDown13.Enabled = False
        Me.NumericUpDown13.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown13.Location = New System.Drawing.Point(20, 16)
        Me.NumericUpDown13.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown13.Name = "NumericUpDown13"
        Me.NumericUpDown13.Size = New System.Drawing.Size(94, 19)
        Me.NumericUpDown13.TabIndex = 1
        Me.NumericUpDown13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown13.Value = New Decimal(New Integer() {669, 0, 0, 0})
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox6.Controls.Add(Me.CheckBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(426, 334)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(268, 45)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "復元設定"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(19, 18)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(170, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "起動時前回の画面を復元する"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 300
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 3600000
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 5000
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox7.Controls.Add(Me.CheckBox2)
        Me.GroupBox7.Location = New System.Drawing.Point(426, 385)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(268, 45)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "連続設定"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(20, 18)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(156, 16)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "マルチエントリーを有効にする"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'SettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(707, 494)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingForm"
        Me.Text = "設定"
        CType(Me.NumericUpDown7_G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5_G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6_G2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1_G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4_G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2_G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3_G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabControl1_G3.ResumeLayout(False)
        Me.Other_G3.ResumeLayout(False)
        Me.Other_G3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.NumericUpDown13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label3_G1 As System.Windows.Forms.Label
    Friend WithEvents Button1_G1 As System.Windows.Forms.Button
    Friend WithEvents Label9_G2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown5_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown6_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox3_G2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2_G2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2_G1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2_G1 As System.Windows.Forms.Label
    Friend WithEvents Label1_G1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1_G1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8_G2 As System.Windows.Forms.Label
    Friend WithEvents Label7_G2 As System.Windows.Forms.Label
    Friend WithEvents Label4_G2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1_G2 As System.Windows.Forms.Label
    Friend WithEvents Label6_G2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1_G2 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown4_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3_G2 As System.Windows.Forms.Label
    Friend WithEvents Label5_G2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3_G2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2_G2 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2_G2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1_G2 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2_G3 As System.Windows.Forms.Button
    Friend WithEvents Button1_G3 As System.Windows.Forms.Button
    Friend WithEvents TabControl1_G3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1_G3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2_G3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3_G3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4_G3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5_G3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6_G3 As System.Windows.Forms.TabPage
    Friend WithEvents Other_G3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
End Class
