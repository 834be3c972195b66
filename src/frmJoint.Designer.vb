<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJoint
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRunStatus = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.txtEncorder = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.btnGPS = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnRemocon = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtAccelNotch = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtSteeringNotch = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtSteeringNewtral = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTrimPtch = New System.Windows.Forms.TextBox()
        Me.chkTrimRun = New System.Windows.Forms.CheckBox()
        Me.Timer_moving = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkHighResolution = New System.Windows.Forms.CheckBox()
        Me.txtTurnDiameterR1 = New System.Windows.Forms.TextBox()
        Me.txtTurnDiameterL1 = New System.Windows.Forms.TextBox()
        Me.txtTurnDiameterR2 = New System.Windows.Forms.TextBox()
        Me.txtTurnDiameterL2 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtTurnCountR2 = New System.Windows.Forms.TextBox()
        Me.txtTurnCountL2 = New System.Windows.Forms.TextBox()
        Me.txtTurnCountR1 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtTurnCountL1 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtTouchWait = New System.Windows.Forms.TextBox()
        Me.chkTouchStart = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.comboDistlimit_PSD = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtTurnDir = New System.Windows.Forms.TextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.chkTouchAbort = New System.Windows.Forms.CheckBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.comboDistlimit = New System.Windows.Forms.ComboBox()
        Me.chkMotionlog = New System.Windows.Forms.CheckBox()
        Me.comboSpeed = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.btnSonicScan = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(840, 495)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 37)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "戻　る"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.TextBox8)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(485, 289)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ＲＣサーボパネル"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 14)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "予備ポート"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 215)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 14)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "ＲＣサーボ制御信号"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(411, 187)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(65, 37)
        Me.Button9.TabIndex = 38
        Me.Button9.Text = "リセット"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TextBox14)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(215, 205)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(145, 75)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "モード設定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "ポイント数"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(86, 42)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(38, 21)
        Me.TextBox14.TabIndex = 3
        Me.TextBox14.Text = "50"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(9, 19)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(77, 18)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "補間有り"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(411, 243)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(66, 37)
        Me.Button8.TabIndex = 36
        Me.Button8.Text = "送信"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(411, 131)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(66, 37)
        Me.Button7.TabIndex = 35
        Me.Button7.Text = "▽"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(411, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(66, 37)
        Me.Button6.TabIndex = 34
        Me.Button6.Text = "△"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(411, 93)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(66, 37)
        Me.Button5.TabIndex = 33
        Me.Button5.Text = "▼"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(411, 56)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(66, 37)
        Me.Button4.TabIndex = 32
        Me.Button4.Text = "▲"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(75, 243)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(66, 37)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "OFF"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1, 243)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(66, 37)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "ON"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(103, 177)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(58, 18)
        Me.RadioButton8.TabIndex = 23
        Me.RadioButton8.Text = "7(NC)"
        Me.RadioButton8.UseVisualStyleBackColor = True
        Me.RadioButton8.Visible = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(103, 149)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(58, 18)
        Me.RadioButton7.TabIndex = 22
        Me.RadioButton7.Text = "6(NC)"
        Me.RadioButton7.UseVisualStyleBackColor = True
        Me.RadioButton7.Visible = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(103, 121)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(58, 18)
        Me.RadioButton6.TabIndex = 21
        Me.RadioButton6.Text = "5(NC)"
        Me.RadioButton6.UseVisualStyleBackColor = True
        Me.RadioButton6.Visible = False
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(317, 75)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton5.TabIndex = 20
        Me.RadioButton5.Text = "4(首ピッチ）"
        Me.RadioButton5.UseVisualStyleBackColor = True
        Me.RadioButton5.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(317, 47)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(89, 18)
        Me.RadioButton4.TabIndex = 19
        Me.RadioButton4.Text = "3(首ロール）"
        Me.RadioButton4.UseVisualStyleBackColor = True
        Me.RadioButton4.Visible = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(317, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(77, 18)
        Me.RadioButton3.TabIndex = 18
        Me.RadioButton3.Text = "2(首ヨー）"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(103, 47)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(89, 18)
        Me.RadioButton2.TabIndex = 17
        Me.RadioButton2.Text = "1（アクセル）"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(103, 22)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(108, 18)
        Me.RadioButton1.TabIndex = 16
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "0（ステアリング）"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(224, 75)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(89, 21)
        Me.TextBox5.TabIndex = 4
        Me.TextBox5.Text = "1720"
        Me.TextBox5.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(6, 121)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(89, 21)
        Me.TextBox6.TabIndex = 5
        Me.TextBox6.Text = "1720"
        Me.TextBox6.Visible = False
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(6, 149)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(89, 21)
        Me.TextBox7.TabIndex = 6
        Me.TextBox7.Text = "1720"
        Me.TextBox7.Visible = False
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(6, 177)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(89, 21)
        Me.TextBox8.TabIndex = 7
        Me.TextBox8.Text = "1720"
        Me.TextBox8.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(224, 47)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(89, 21)
        Me.TextBox4.TabIndex = 3
        Me.TextBox4.Text = "1720"
        Me.TextBox4.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(224, 19)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(89, 21)
        Me.TextBox3.TabIndex = 2
        Me.TextBox3.Text = "1555"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(6, 47)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(89, 21)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Text = "1870"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(6, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(89, 21)
        Me.TextBox1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.lblSpeed)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Button18)
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.TextBox18)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Controls.Add(Me.TextBox19)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtRunStatus)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Controls.Add(Me.TextBox12)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.TextBox11)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.TextBox10)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.txtEncorder)
        Me.GroupBox3.Location = New System.Drawing.Point(719, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(187, 476)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ジェネラルセンサパネル"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(112, 131)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 14)
        Me.Label31.TabIndex = 38
        Me.Label31.Text = "km/h"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(84, 131)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(24, 14)
        Me.lblSpeed.TabIndex = 37
        Me.lblSpeed.Text = "0.0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(28, 131)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(35, 14)
        Me.Label29.TabIndex = 36
        Me.Label29.Text = "速度"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(112, 439)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(56, 28)
        Me.Button18.TabIndex = 35
        Me.Button18.Text = "取込"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(19, 439)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(74, 21)
        Me.TextBox9.TabIndex = 34
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(21, 420)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(119, 14)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "ボディー内温度（℃）"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(19, 355)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(74, 21)
        Me.TextBox18.TabIndex = 32
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(0, 392)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 14)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Ｌ"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(0, 359)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 14)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Ｒ"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(19, 334)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(145, 14)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "距離（赤外線　mm単位)"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(112, 355)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(56, 28)
        Me.Button15.TabIndex = 28
        Me.Button15.Text = "取込"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(19, 383)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(74, 21)
        Me.TextBox19.TabIndex = 27
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(19, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(89, 14)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "走行ステータス"
        '
        'txtRunStatus
        '
        Me.txtRunStatus.Location = New System.Drawing.Point(19, 84)
        Me.txtRunStatus.Name = "txtRunStatus"
        Me.txtRunStatus.ReadOnly = True
        Me.txtRunStatus.Size = New System.Drawing.Size(74, 21)
        Me.txtRunStatus.TabIndex = 12
        Me.txtRunStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 271)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(145, 14)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "距離（超音波　mm単位)"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(112, 289)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(56, 28)
        Me.Button13.TabIndex = 10
        Me.Button13.Text = "取込"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(19, 289)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(74, 21)
        Me.TextBox12.TabIndex = 9
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 14)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "タッチ"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(112, 233)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(56, 28)
        Me.Button12.TabIndex = 7
        Me.Button12.Text = "取込"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(19, 233)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(74, 21)
        Me.TextBox11.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 14)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "コンパス"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(112, 177)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(56, 28)
        Me.Button11.TabIndex = 4
        Me.Button11.Text = "取込"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(19, 177)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(74, 21)
        Me.TextBox10.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "車輪エンコーダ"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(112, 37)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(56, 28)
        Me.Button10.TabIndex = 1
        Me.Button10.Text = "取込"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'txtEncorder
        '
        Me.txtEncorder.Location = New System.Drawing.Point(19, 37)
        Me.txtEncorder.Name = "txtEncorder"
        Me.txtEncorder.ReadOnly = True
        Me.txtEncorder.Size = New System.Drawing.Size(74, 21)
        Me.txtEncorder.TabIndex = 0
        Me.txtEncorder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox16)
        Me.GroupBox4.Controls.Add(Me.TextBox15)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Button14)
        Me.GroupBox4.Controls.Add(Me.TextBox13)
        Me.GroupBox4.Location = New System.Drawing.Point(513, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(196, 131)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "モーションセンサパネル"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(47, 93)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(74, 21)
        Me.TextBox16.TabIndex = 19
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(47, 65)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Size = New System.Drawing.Size(74, 21)
        Me.TextBox15.TabIndex = 18
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 103)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 14)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Z"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 14)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Y"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(28, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 14)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "X"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 14)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "加速度"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(131, 37)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(56, 28)
        Me.Button14.TabIndex = 13
        Me.Button14.Text = "取込"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(47, 37)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(74, 21)
        Me.TextBox13.TabIndex = 12
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGPS
        '
        Me.btnGPS.Location = New System.Drawing.Point(765, 495)
        Me.btnGPS.Name = "btnGPS"
        Me.btnGPS.Size = New System.Drawing.Size(65, 37)
        Me.btnGPS.TabIndex = 17
        Me.btnGPS.Text = "GPS"
        Me.btnGPS.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnRemocon)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.txtAccelNotch)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.txtSteeringNotch)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtSteeringNewtral)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.txtTrimPtch)
        Me.GroupBox5.Controls.Add(Me.chkTrimRun)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 308)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(196, 205)
        Me.GroupBox5.TabIndex = 28
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "手動操縦パネル"
        '
        'btnRemocon
        '
        Me.btnRemocon.Location = New System.Drawing.Point(19, 168)
        Me.btnRemocon.Name = "btnRemocon"
        Me.btnRemocon.Size = New System.Drawing.Size(149, 28)
        Me.btnRemocon.TabIndex = 26
        Me.btnRemocon.Text = "操縦パネル表示"
        Me.btnRemocon.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(9, 140)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(78, 14)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "アクセルノッチ"
        '
        'txtAccelNotch
        '
        Me.txtAccelNotch.Location = New System.Drawing.Point(84, 140)
        Me.txtAccelNotch.Name = "txtAccelNotch"
        Me.txtAccelNotch.Size = New System.Drawing.Size(55, 21)
        Me.txtAccelNotch.TabIndex = 24
        Me.txtAccelNotch.Text = "0"
        Me.txtAccelNotch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 112)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(49, 14)
        Me.Label22.TabIndex = 23
        Me.Label22.Text = "舵ノッチ"
        '
        'txtSteeringNotch
        '
        Me.txtSteeringNotch.Location = New System.Drawing.Point(84, 112)
        Me.txtSteeringNotch.Name = "txtSteeringNotch"
        Me.txtSteeringNotch.Size = New System.Drawing.Size(55, 21)
        Me.txtSteeringNotch.TabIndex = 22
        Me.txtSteeringNotch.Text = "0"
        Me.txtSteeringNotch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 84)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(49, 14)
        Me.Label21.TabIndex = 21
        Me.Label21.Text = "舵中立"
        '
        'txtSteeringNewtral
        '
        Me.txtSteeringNewtral.BackColor = System.Drawing.Color.Yellow
        Me.txtSteeringNewtral.Location = New System.Drawing.Point(84, 85)
        Me.txtSteeringNewtral.Name = "txtSteeringNewtral"
        Me.txtSteeringNewtral.Size = New System.Drawing.Size(55, 21)
        Me.txtSteeringNewtral.TabIndex = 20
        Me.txtSteeringNewtral.Text = "1755"
        Me.txtSteeringNewtral.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 14)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "トリムピッチ"
        '
        'txtTrimPtch
        '
        Me.txtTrimPtch.Location = New System.Drawing.Point(84, 56)
        Me.txtTrimPtch.Name = "txtTrimPtch"
        Me.txtTrimPtch.Size = New System.Drawing.Size(55, 21)
        Me.txtTrimPtch.TabIndex = 18
        Me.txtTrimPtch.Text = "5"
        Me.txtTrimPtch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTrimRun
        '
        Me.chkTrimRun.AutoSize = True
        Me.chkTrimRun.Location = New System.Drawing.Point(9, 28)
        Me.chkTrimRun.Name = "chkTrimRun"
        Me.chkTrimRun.Size = New System.Drawing.Size(83, 18)
        Me.chkTrimRun.TabIndex = 17
        Me.chkTrimRun.Text = "トリム走行"
        Me.chkTrimRun.UseVisualStyleBackColor = True
        '
        'Timer_moving
        '
        Me.Timer_moving.Interval = 300
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkHighResolution)
        Me.GroupBox6.Controls.Add(Me.txtTurnDiameterR1)
        Me.GroupBox6.Controls.Add(Me.txtTurnDiameterL1)
        Me.GroupBox6.Controls.Add(Me.txtTurnDiameterR2)
        Me.GroupBox6.Controls.Add(Me.txtTurnDiameterL2)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.txtTurnCountR2)
        Me.GroupBox6.Controls.Add(Me.txtTurnCountL2)
        Me.GroupBox6.Controls.Add(Me.txtTurnCountR1)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.txtTurnCountL1)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.btnBack)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.txtTouchWait)
        Me.GroupBox6.Controls.Add(Me.chkTouchStart)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.comboDistlimit_PSD)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.txtTurnDir)
        Me.GroupBox6.Controls.Add(Me.Button17)
        Me.GroupBox6.Controls.Add(Me.chkTouchAbort)
        Me.GroupBox6.Controls.Add(Me.Button16)
        Me.GroupBox6.Controls.Add(Me.comboDistlimit)
        Me.GroupBox6.Controls.Add(Me.chkMotionlog)
        Me.GroupBox6.Controls.Add(Me.comboSpeed)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtDistance)
        Me.GroupBox6.Location = New System.Drawing.Point(215, 308)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(473, 215)
        Me.GroupBox6.TabIndex = 29
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "定距離移動"
        '
        'chkHighResolution
        '
        Me.chkHighResolution.AutoSize = True
        Me.chkHighResolution.Location = New System.Drawing.Point(224, 64)
        Me.chkHighResolution.Name = "chkHighResolution"
        Me.chkHighResolution.Size = New System.Drawing.Size(68, 18)
        Me.chkHighResolution.TabIndex = 67
        Me.chkHighResolution.Text = "高精度"
        Me.chkHighResolution.UseVisualStyleBackColor = True
        '
        'txtTurnDiameterR1
        '
        Me.txtTurnDiameterR1.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnDiameterR1.Location = New System.Drawing.Point(400, 112)
        Me.txtTurnDiameterR1.Name = "txtTurnDiameterR1"
        Me.txtTurnDiameterR1.Size = New System.Drawing.Size(29, 21)
        Me.txtTurnDiameterR1.TabIndex = 66
        Me.txtTurnDiameterR1.Text = "1.95"
        Me.txtTurnDiameterR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTurnDiameterL1
        '
        Me.txtTurnDiameterL1.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnDiameterL1.Location = New System.Drawing.Point(400, 88)
        Me.txtTurnDiameterL1.Name = "txtTurnDiameterL1"
        Me.txtTurnDiameterL1.Size = New System.Drawing.Size(29, 21)
        Me.txtTurnDiameterL1.TabIndex = 65
        Me.txtTurnDiameterL1.Text = "1.82"
        Me.txtTurnDiameterL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTurnDiameterR2
        '
        Me.txtTurnDiameterR2.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnDiameterR2.Location = New System.Drawing.Point(432, 112)
        Me.txtTurnDiameterR2.Name = "txtTurnDiameterR2"
        Me.txtTurnDiameterR2.Size = New System.Drawing.Size(37, 21)
        Me.txtTurnDiameterR2.TabIndex = 64
        Me.txtTurnDiameterR2.Text = "4.5"
        Me.txtTurnDiameterR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTurnDiameterL2
        '
        Me.txtTurnDiameterL2.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnDiameterL2.Location = New System.Drawing.Point(432, 88)
        Me.txtTurnDiameterL2.Name = "txtTurnDiameterL2"
        Me.txtTurnDiameterL2.Size = New System.Drawing.Size(37, 21)
        Me.txtTurnDiameterL2.TabIndex = 63
        Me.txtTurnDiameterL2.Text = "4.5"
        Me.txtTurnDiameterL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(304, 112)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(95, 14)
        Me.Label36.TabIndex = 62
        Me.Label36.Text = "右旋回直径(m)"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(304, 88)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(95, 14)
        Me.Label35.TabIndex = 61
        Me.Label35.Text = "左旋回直径(m)"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(400, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(66, 14)
        Me.Label34.TabIndex = 60
        Me.Label34.Text = "小  /    大"
        '
        'txtTurnCountR2
        '
        Me.txtTurnCountR2.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnCountR2.Location = New System.Drawing.Point(432, 56)
        Me.txtTurnCountR2.Name = "txtTurnCountR2"
        Me.txtTurnCountR2.Size = New System.Drawing.Size(37, 21)
        Me.txtTurnCountR2.TabIndex = 59
        Me.txtTurnCountR2.Text = "120"
        Me.txtTurnCountR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTurnCountL2
        '
        Me.txtTurnCountL2.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnCountL2.Location = New System.Drawing.Point(432, 32)
        Me.txtTurnCountL2.Name = "txtTurnCountL2"
        Me.txtTurnCountL2.Size = New System.Drawing.Size(37, 21)
        Me.txtTurnCountL2.TabIndex = 58
        Me.txtTurnCountL2.Text = "160"
        Me.txtTurnCountL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTurnCountR1
        '
        Me.txtTurnCountR1.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnCountR1.Location = New System.Drawing.Point(400, 56)
        Me.txtTurnCountR1.Name = "txtTurnCountR1"
        Me.txtTurnCountR1.Size = New System.Drawing.Size(29, 21)
        Me.txtTurnCountR1.TabIndex = 57
        Me.txtTurnCountR1.Text = "52"
        Me.txtTurnCountR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(304, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(89, 14)
        Me.Label32.TabIndex = 56
        Me.Label32.Text = "右旋回カウント"
        '
        'txtTurnCountL1
        '
        Me.txtTurnCountL1.BackColor = System.Drawing.Color.Yellow
        Me.txtTurnCountL1.Location = New System.Drawing.Point(400, 32)
        Me.txtTurnCountL1.Name = "txtTurnCountL1"
        Me.txtTurnCountL1.Size = New System.Drawing.Size(29, 21)
        Me.txtTurnCountL1.TabIndex = 55
        Me.txtTurnCountL1.Text = "65"
        Me.txtTurnCountL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(304, 32)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 14)
        Me.Label33.TabIndex = 54
        Me.Label33.Text = "左旋回カウント"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(168, 121)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 14)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "(km/h)"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(112, 187)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(56, 28)
        Me.btnBack.TabIndex = 31
        Me.btnBack.Text = "後進"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(192, 168)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(99, 14)
        Me.Label28.TabIndex = 30
        Me.Label28.Text = "タッチウェイト(秒）"
        '
        'txtTouchWait
        '
        Me.txtTouchWait.Location = New System.Drawing.Point(296, 162)
        Me.txtTouchWait.Name = "txtTouchWait"
        Me.txtTouchWait.Size = New System.Drawing.Size(25, 21)
        Me.txtTouchWait.TabIndex = 29
        Me.txtTouchWait.Text = "3"
        Me.txtTouchWait.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTouchStart
        '
        Me.chkTouchStart.AutoSize = True
        Me.chkTouchStart.Location = New System.Drawing.Point(200, 190)
        Me.chkTouchStart.Name = "chkTouchStart"
        Me.chkTouchStart.Size = New System.Drawing.Size(97, 18)
        Me.chkTouchStart.TabIndex = 28
        Me.chkTouchStart.Text = "タッチスタート"
        Me.chkTouchStart.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(168, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 14)
        Me.Label27.TabIndex = 27
        Me.Label27.Text = "(PSD)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(168, 56)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 14)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "(sonic)"
        '
        'comboDistlimit_PSD
        '
        Me.comboDistlimit_PSD.FormattingEnabled = True
        Me.comboDistlimit_PSD.Items.AddRange(New Object() {"0", "200", "400", "600"})
        Me.comboDistlimit_PSD.Location = New System.Drawing.Point(93, 84)
        Me.comboDistlimit_PSD.Name = "comboDistlimit_PSD"
        Me.comboDistlimit_PSD.Size = New System.Drawing.Size(65, 22)
        Me.comboDistlimit_PSD.TabIndex = 25
        Me.comboDistlimit_PSD.Text = "0"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(216, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 14)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "旋回角(rad)"
        '
        'txtTurnDir
        '
        Me.txtTurnDir.Location = New System.Drawing.Point(225, 40)
        Me.txtTurnDir.Name = "txtTurnDir"
        Me.txtTurnDir.Size = New System.Drawing.Size(65, 21)
        Me.txtTurnDir.TabIndex = 22
        Me.txtTurnDir.Text = "1.0"
        Me.txtTurnDir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(232, 88)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(56, 28)
        Me.Button17.TabIndex = 21
        Me.Button17.Text = "実行"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'chkTouchAbort
        '
        Me.chkTouchAbort.AutoSize = True
        Me.chkTouchAbort.Location = New System.Drawing.Point(9, 177)
        Me.chkTouchAbort.Name = "chkTouchAbort"
        Me.chkTouchAbort.Size = New System.Drawing.Size(99, 18)
        Me.chkTouchAbort.TabIndex = 20
        Me.chkTouchAbort.Text = "タッチアボート"
        Me.chkTouchAbort.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(112, 149)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(56, 28)
        Me.Button16.TabIndex = 18
        Me.Button16.Text = "前進"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'comboDistlimit
        '
        Me.comboDistlimit.FormattingEnabled = True
        Me.comboDistlimit.Items.AddRange(New Object() {"0", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "1.0", "1.2", "1.5", "2.0", "2.5", "3.0"})
        Me.comboDistlimit.Location = New System.Drawing.Point(93, 54)
        Me.comboDistlimit.Name = "comboDistlimit"
        Me.comboDistlimit.Size = New System.Drawing.Size(65, 22)
        Me.comboDistlimit.TabIndex = 17
        Me.comboDistlimit.Text = "0"
        '
        'chkMotionlog
        '
        Me.chkMotionlog.AutoSize = True
        Me.chkMotionlog.Location = New System.Drawing.Point(9, 149)
        Me.chkMotionlog.Name = "chkMotionlog"
        Me.chkMotionlog.Size = New System.Drawing.Size(97, 18)
        Me.chkMotionlog.TabIndex = 16
        Me.chkMotionlog.Text = "モーションLog"
        Me.chkMotionlog.UseVisualStyleBackColor = True
        '
        'comboSpeed
        '
        Me.comboSpeed.FormattingEnabled = True
        Me.comboSpeed.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.comboSpeed.Location = New System.Drawing.Point(90, 119)
        Me.comboSpeed.Name = "comboSpeed"
        Me.comboSpeed.Size = New System.Drawing.Size(65, 22)
        Me.comboSpeed.TabIndex = 15
        Me.comboSpeed.Text = "2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 14)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "速度"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 14)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "障害物(mm)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 14)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "移動距離(m)"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(93, 26)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(65, 21)
        Me.txtDistance.TabIndex = 11
        Me.txtDistance.Text = "1.0"
        Me.txtDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSonicScan
        '
        Me.btnSonicScan.Location = New System.Drawing.Point(691, 495)
        Me.btnSonicScan.Name = "btnSonicScan"
        Me.btnSonicScan.Size = New System.Drawing.Size(65, 37)
        Me.btnSonicScan.TabIndex = 30
        Me.btnSonicScan.Text = "スキャン"
        Me.btnSonicScan.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.Button19)
        Me.GroupBox7.Controls.Add(Me.TextBox17)
        Me.GroupBox7.Location = New System.Drawing.Point(513, 149)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(196, 159)
        Me.GroupBox7.TabIndex = 31
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "センサパネル２"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(9, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(33, 14)
        Me.Label30.TabIndex = 8
        Me.Label30.Text = "Ｃｄｓ"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(103, 47)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(56, 28)
        Me.Button19.TabIndex = 7
        Me.Button19.Text = "取込"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(9, 47)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(74, 21)
        Me.TextBox17.TabIndex = 6
        '
        'frmJoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(915, 540)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.btnSonicScan)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.btnGPS)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmJoint"
        Me.Text = "調整＆テスト"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents txtEncorder As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents btnGPS As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Timer_moving As System.Windows.Forms.Timer
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRunStatus As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTouchAbort As System.Windows.Forms.CheckBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents comboDistlimit As System.Windows.Forms.ComboBox
    Friend WithEvents chkMotionlog As System.Windows.Forms.CheckBox
    Friend WithEvents comboSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents chkTrimRun As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTrimPtch As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtSteeringNewtral As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtAccelNotch As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtSteeringNotch As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTurnDir As System.Windows.Forms.TextBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents comboDistlimit_PSD As System.Windows.Forms.ComboBox
    Friend WithEvents chkTouchStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTouchWait As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnSonicScan As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnRemocon As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnDiameterL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtTurnCountR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnCountL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnCountR1 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtTurnCountL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtTurnDiameterR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnDiameterR1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnDiameterL1 As System.Windows.Forms.TextBox
    Friend WithEvents chkHighResolution As System.Windows.Forms.CheckBox
End Class
