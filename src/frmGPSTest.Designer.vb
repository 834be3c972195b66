<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGPSTest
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtN_deg = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNavilog = New System.Windows.Forms.TextBox
        Me.btnNaviSave = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnNaviClear = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.comboDistlimit_PSD = New System.Windows.Forms.ComboBox
        Me.comboDistlimit = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.chkTouchAbort = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkCompass = New System.Windows.Forms.CheckBox
        Me.txtDistUnit = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtGoal_area = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.bakGPS_read = New System.ComponentModel.BackgroundWorker
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.txtPathFilename = New System.Windows.Forms.TextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtTouchWait = New System.Windows.Forms.TextBox
        Me.chkTouchStart = New System.Windows.Forms.CheckBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblSpeed = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnGetOffset = New System.Windows.Forms.Button
        Me.btnOffsetPath = New System.Windows.Forms.Button
        Me.txtOffsetDist = New System.Windows.Forms.TextBox
        Me.txtOffsetDir = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(588, 495)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(65, 37)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "戻る"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtN_deg
        '
        Me.txtN_deg.Location = New System.Drawing.Point(93, 9)
        Me.txtN_deg.Name = "txtN_deg"
        Me.txtN_deg.Size = New System.Drawing.Size(410, 21)
        Me.txtN_deg.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(513, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 28)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "単発取込"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(19, 495)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 37)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "ホーミング"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 14)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "最新データ"
        '
        'txtNavilog
        '
        Me.txtNavilog.Location = New System.Drawing.Point(19, 93)
        Me.txtNavilog.Multiline = True
        Me.txtNavilog.Name = "txtNavilog"
        Me.txtNavilog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNavilog.Size = New System.Drawing.Size(447, 270)
        Me.txtNavilog.TabIndex = 31
        '
        'btnNaviSave
        '
        Me.btnNaviSave.Location = New System.Drawing.Point(19, 429)
        Me.btnNaviSave.Name = "btnNaviSave"
        Me.btnNaviSave.Size = New System.Drawing.Size(75, 28)
        Me.btnNaviSave.TabIndex = 32
        Me.btnNaviSave.Text = "Save"
        Me.btnNaviSave.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(28, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 14)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "ナビゲーションログ"
        '
        'btnNaviClear
        '
        Me.btnNaviClear.Location = New System.Drawing.Point(103, 429)
        Me.btnNaviClear.Name = "btnNaviClear"
        Me.btnNaviClear.Size = New System.Drawing.Size(75, 28)
        Me.btnNaviClear.TabIndex = 34
        Me.btnNaviClear.Text = "Clear"
        Me.btnNaviClear.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.comboDistlimit_PSD)
        Me.GroupBox2.Controls.Add(Me.comboDistlimit)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.CheckBox3)
        Me.GroupBox2.Controls.Add(Me.chkTouchAbort)
        Me.GroupBox2.Location = New System.Drawing.Point(476, 345)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 131)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "移動アボート条件"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 14)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "PSD  (mm)"
        '
        'comboDistlimit_PSD
        '
        Me.comboDistlimit_PSD.FormattingEnabled = True
        Me.comboDistlimit_PSD.Items.AddRange(New Object() {"0", "200", "400", "600"})
        Me.comboDistlimit_PSD.Location = New System.Drawing.Point(93, 47)
        Me.comboDistlimit_PSD.Name = "comboDistlimit_PSD"
        Me.comboDistlimit_PSD.Size = New System.Drawing.Size(65, 22)
        Me.comboDistlimit_PSD.TabIndex = 26
        Me.comboDistlimit_PSD.Text = "0"
        '
        'comboDistlimit
        '
        Me.comboDistlimit.FormattingEnabled = True
        Me.comboDistlimit.Items.AddRange(New Object() {"0", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "1.0", "1.2", "1.5", "2.0", "2.5", "3.0"})
        Me.comboDistlimit.Location = New System.Drawing.Point(93, 19)
        Me.comboDistlimit.Name = "comboDistlimit"
        Me.comboDistlimit.Size = New System.Drawing.Size(65, 22)
        Me.comboDistlimit.TabIndex = 19
        Me.comboDistlimit.Text = "0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 14)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Sonic(mm)"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(9, 103)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(110, 18)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = "横転（加速度）"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'chkTouchAbort
        '
        Me.chkTouchAbort.AutoSize = True
        Me.chkTouchAbort.Checked = True
        Me.chkTouchAbort.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTouchAbort.Location = New System.Drawing.Point(9, 79)
        Me.chkTouchAbort.Name = "chkTouchAbort"
        Me.chkTouchAbort.Size = New System.Drawing.Size(54, 18)
        Me.chkTouchAbort.TabIndex = 1
        Me.chkTouchAbort.Text = "接触"
        Me.chkTouchAbort.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkCompass)
        Me.GroupBox3.Controls.Add(Me.txtDistUnit)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtGoal_area)
        Me.GroupBox3.Location = New System.Drawing.Point(476, 84)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(215, 243)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "走行条件"
        '
        'chkCompass
        '
        Me.chkCompass.AutoSize = True
        Me.chkCompass.Location = New System.Drawing.Point(21, 121)
        Me.chkCompass.Name = "chkCompass"
        Me.chkCompass.Size = New System.Drawing.Size(97, 18)
        Me.chkCompass.TabIndex = 47
        Me.chkCompass.Text = "コンパス利用"
        Me.chkCompass.UseVisualStyleBackColor = True
        '
        'txtDistUnit
        '
        Me.txtDistUnit.Location = New System.Drawing.Point(103, 93)
        Me.txtDistUnit.Name = "txtDistUnit"
        Me.txtDistUnit.Size = New System.Drawing.Size(37, 21)
        Me.txtDistUnit.TabIndex = 46
        Me.txtDistUnit.Text = "5"
        Me.txtDistUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 14)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "移動単位(m)"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboBox1.Location = New System.Drawing.Point(65, 56)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(65, 22)
        Me.ComboBox1.TabIndex = 44
        Me.ComboBox1.Text = "4"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 14)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "速度"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(56, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 14)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "ｍ以内で終了"
        '
        'txtGoal_area
        '
        Me.txtGoal_area.Location = New System.Drawing.Point(19, 28)
        Me.txtGoal_area.Name = "txtGoal_area"
        Me.txtGoal_area.Size = New System.Drawing.Size(37, 21)
        Me.txtGoal_area.TabIndex = 41
        Me.txtGoal_area.Text = "4"
        Me.txtGoal_area.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Location = New System.Drawing.Point(103, 495)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 37)
        Me.Button5.TabIndex = 40
        Me.Button5.Text = "停　止"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'bakGPS_read
        '
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtPathFilename
        '
        Me.txtPathFilename.Location = New System.Drawing.Point(19, 373)
        Me.txtPathFilename.Name = "txtPathFilename"
        Me.txtPathFilename.Size = New System.Drawing.Size(382, 21)
        Me.txtPathFilename.TabIndex = 42
        Me.txtPathFilename.Text = ".\path.txt"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(411, 373)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(56, 28)
        Me.Button6.TabIndex = 43
        Me.Button6.Text = "・・・"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(597, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 28)
        Me.Button3.TabIndex = 44
        Me.Button3.Text = "連続取込"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(364, 411)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(99, 14)
        Me.Label28.TabIndex = 47
        Me.Label28.Text = "タッチウェイト(秒）"
        '
        'txtTouchWait
        '
        Me.txtTouchWait.Location = New System.Drawing.Point(364, 429)
        Me.txtTouchWait.Name = "txtTouchWait"
        Me.txtTouchWait.Size = New System.Drawing.Size(65, 21)
        Me.txtTouchWait.TabIndex = 46
        Me.txtTouchWait.Text = "3"
        Me.txtTouchWait.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTouchStart
        '
        Me.chkTouchStart.AutoSize = True
        Me.chkTouchStart.Location = New System.Drawing.Point(364, 457)
        Me.chkTouchStart.Name = "chkTouchStart"
        Me.chkTouchStart.Size = New System.Drawing.Size(97, 18)
        Me.chkTouchStart.TabIndex = 45
        Me.chkTouchStart.Text = "タッチスタート"
        Me.chkTouchStart.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(308, 411)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 14)
        Me.Label31.TabIndex = 50
        Me.Label31.Text = "km/h"
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(280, 411)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(24, 14)
        Me.lblSpeed.TabIndex = 49
        Me.lblSpeed.Text = "0.0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(177, 411)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(74, 14)
        Me.Label29.TabIndex = 48
        Me.Label29.Text = "現在の速度"
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.HotPink
        Me.btnEnd.Location = New System.Drawing.Point(663, 495)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(65, 37)
        Me.btnEnd.TabIndex = 52
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnGetOffset
        '
        Me.btnGetOffset.Location = New System.Drawing.Point(317, 47)
        Me.btnGetOffset.Name = "btnGetOffset"
        Me.btnGetOffset.Size = New System.Drawing.Size(112, 28)
        Me.btnGetOffset.TabIndex = 53
        Me.btnGetOffset.Text = "オフセット取得"
        Me.btnGetOffset.UseVisualStyleBackColor = True
        '
        'btnOffsetPath
        '
        Me.btnOffsetPath.Location = New System.Drawing.Point(439, 47)
        Me.btnOffsetPath.Name = "btnOffsetPath"
        Me.btnOffsetPath.Size = New System.Drawing.Size(112, 28)
        Me.btnOffsetPath.TabIndex = 54
        Me.btnOffsetPath.Text = "Pathオフセット"
        Me.btnOffsetPath.UseVisualStyleBackColor = True
        '
        'txtOffsetDist
        '
        Me.txtOffsetDist.Location = New System.Drawing.Point(84, 47)
        Me.txtOffsetDist.Name = "txtOffsetDist"
        Me.txtOffsetDist.Size = New System.Drawing.Size(65, 21)
        Me.txtOffsetDist.TabIndex = 55
        Me.txtOffsetDist.Text = "0.0"
        Me.txtOffsetDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOffsetDir
        '
        Me.txtOffsetDir.Location = New System.Drawing.Point(205, 47)
        Me.txtOffsetDir.Name = "txtOffsetDir"
        Me.txtOffsetDir.Size = New System.Drawing.Size(65, 21)
        Me.txtOffsetDir.TabIndex = 56
        Me.txtOffsetDir.Text = "0.0"
        Me.txtOffsetDir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 14)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Offset Dist"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(177, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 14)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "/ Dir"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(271, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 14)
        Me.Label13.TabIndex = 59
        Me.Label13.Text = "(rad)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(149, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 14)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "(m)"
        '
        'frmGPSTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 540)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtOffsetDir)
        Me.Controls.Add(Me.txtOffsetDist)
        Me.Controls.Add(Me.btnOffsetPath)
        Me.Controls.Add(Me.btnGetOffset)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtTouchWait)
        Me.Controls.Add(Me.chkTouchStart)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.txtPathFilename)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnNaviClear)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnNaviSave)
        Me.Controls.Add(Me.txtNavilog)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtN_deg)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmGPSTest"
        Me.Text = "ＧＰＳ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtN_deg As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNavilog As System.Windows.Forms.TextBox
    Friend WithEvents btnNaviSave As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnNaviClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTouchAbort As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDistUnit As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtGoal_area As System.Windows.Forms.TextBox
    Friend WithEvents chkCompass As System.Windows.Forms.CheckBox
    Friend WithEvents comboDistlimit As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents bakGPS_read As System.ComponentModel.BackgroundWorker
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtPathFilename As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents comboDistlimit_PSD As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTouchWait As System.Windows.Forms.TextBox
    Friend WithEvents chkTouchStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnGetOffset As System.Windows.Forms.Button
    Friend WithEvents btnOffsetPath As System.Windows.Forms.Button
    Friend WithEvents txtOffsetDist As System.Windows.Forms.TextBox
    Friend WithEvents txtOffsetDir As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label

End Class
