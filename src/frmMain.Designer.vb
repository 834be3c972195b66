Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnComSwitch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_batt = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.btnJoint = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTmpature = New System.Windows.Forms.TextBox()
        Me.comboComID = New System.Windows.Forms.TextBox()
        Me.comboComID2 = New System.Windows.Forms.TextBox()
        Me.comboComID3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.btnComSwitch2 = New System.Windows.Forms.Button()
        Me.SerialPort3 = New System.IO.Ports.SerialPort(Me.components)
        Me.btnTDS01V = New System.Windows.Forms.Button()
        Me.btnVision = New System.Windows.Forms.Button()
        Me.btnTesting = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(256, 192)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(61, 31)
        Me.BtnExit.TabIndex = 1
        Me.BtnExit.Text = "終　了"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 19200
        Me.SerialPort1.ReadBufferSize = 16400
        Me.SerialPort1.ReadTimeout = 1000
        '
        'btnComSwitch
        '
        Me.btnComSwitch.Location = New System.Drawing.Point(248, 32)
        Me.btnComSwitch.Name = "btnComSwitch"
        Me.btnComSwitch.Size = New System.Drawing.Size(66, 24)
        Me.btnComSwitch.TabIndex = 2
        Me.btnComSwitch.Text = "接　続"
        Me.btnComSwitch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(168, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "電池電圧(V)"
        '
        'Label_batt
        '
        Me.Label_batt.AutoSize = True
        Me.Label_batt.Location = New System.Drawing.Point(248, 16)
        Me.Label_batt.Name = "Label_batt"
        Me.Label_batt.Size = New System.Drawing.Size(25, 12)
        Me.Label_batt.TabIndex = 4
        Me.Label_batt.Text = "--.-"
        '
        'ComboBox1
        '
        Me.ComboBox1.AutoCompleteCustomSource.AddRange(New String() {"38400", "19200"})
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"9600", "19200", "38400"})
        Me.ComboBox1.Location = New System.Drawing.Point(168, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(72, 20)
        Me.ComboBox1.TabIndex = 8
        Me.ComboBox1.Text = "19200"
        '
        'btnJoint
        '
        Me.btnJoint.Location = New System.Drawing.Point(184, 192)
        Me.btnJoint.Name = "btnJoint"
        Me.btnJoint.Size = New System.Drawing.Size(64, 32)
        Me.btnJoint.TabIndex = 9
        Me.btnJoint.Text = "移　動"
        Me.btnJoint.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ComboBox2
        '
        Me.ComboBox2.AutoCompleteCustomSource.AddRange(New String() {"38400", "19200"})
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"9600", "19200", "38400"})
        Me.ComboBox2.Location = New System.Drawing.Point(168, 56)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(72, 20)
        Me.ComboBox2.TabIndex = 12
        Me.ComboBox2.Text = "4800"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 12)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "ChA(H8/3664)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 12)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "GPS Unit"
        '
        'SerialPort2
        '
        Me.SerialPort2.BaudRate = 4800
        Me.SerialPort2.PortName = "COM2"
        Me.SerialPort2.ReadBufferSize = 16400
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(176, 112)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 24)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "温度測定"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 12)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "音速較正用気温(℃)"
        '
        'txtTmpature
        '
        Me.txtTmpature.Location = New System.Drawing.Point(120, 112)
        Me.txtTmpature.Name = "txtTmpature"
        Me.txtTmpature.Size = New System.Drawing.Size(48, 19)
        Me.txtTmpature.TabIndex = 24
        Me.txtTmpature.Text = "15"
        '
        'comboComID
        '
        Me.comboComID.Location = New System.Drawing.Point(88, 32)
        Me.comboComID.Name = "comboComID"
        Me.comboComID.Size = New System.Drawing.Size(72, 19)
        Me.comboComID.TabIndex = 27
        Me.comboComID.Text = "COM15"
        '
        'comboComID2
        '
        Me.comboComID2.Location = New System.Drawing.Point(88, 56)
        Me.comboComID2.Name = "comboComID2"
        Me.comboComID2.Size = New System.Drawing.Size(72, 19)
        Me.comboComID2.TabIndex = 28
        Me.comboComID2.Text = "COM16"
        '
        'comboComID3
        '
        Me.comboComID3.Location = New System.Drawing.Point(88, 80)
        Me.comboComID3.Name = "comboComID3"
        Me.comboComID3.Size = New System.Drawing.Size(72, 19)
        Me.comboComID3.TabIndex = 31
        Me.comboComID3.Text = "COM17"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 12)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "TDS01V"
        '
        'ComboBox3
        '
        Me.ComboBox3.AutoCompleteCustomSource.AddRange(New String() {"38400", "19200"})
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"9600", "19200", "38400"})
        Me.ComboBox3.Location = New System.Drawing.Point(168, 80)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(72, 20)
        Me.ComboBox3.TabIndex = 29
        Me.ComboBox3.Text = "9600"
        '
        'btnComSwitch2
        '
        Me.btnComSwitch2.Location = New System.Drawing.Point(248, 80)
        Me.btnComSwitch2.Name = "btnComSwitch2"
        Me.btnComSwitch2.Size = New System.Drawing.Size(66, 24)
        Me.btnComSwitch2.TabIndex = 32
        Me.btnComSwitch2.Text = "接　続"
        Me.btnComSwitch2.UseVisualStyleBackColor = True
        '
        'SerialPort3
        '
        Me.SerialPort3.ReadTimeout = 1000
        Me.SerialPort3.WriteTimeout = 1000
        '
        'btnTDS01V
        '
        Me.btnTDS01V.Location = New System.Drawing.Point(112, 192)
        Me.btnTDS01V.Name = "btnTDS01V"
        Me.btnTDS01V.Size = New System.Drawing.Size(64, 32)
        Me.btnTDS01V.TabIndex = 33
        Me.btnTDS01V.Text = "TDS01V"
        Me.btnTDS01V.UseVisualStyleBackColor = True
        '
        'btnVision
        '
        Me.btnVision.Location = New System.Drawing.Point(40, 192)
        Me.btnVision.Name = "btnVision"
        Me.btnVision.Size = New System.Drawing.Size(64, 32)
        Me.btnVision.TabIndex = 34
        Me.btnVision.Text = "視覚"
        Me.btnVision.UseVisualStyleBackColor = True
        '
        'btnTesting
        '
        Me.btnTesting.Location = New System.Drawing.Point(41, 151)
        Me.btnTesting.Name = "btnTesting"
        Me.btnTesting.Size = New System.Drawing.Size(62, 34)
        Me.btnTesting.TabIndex = 35
        Me.btnTesting.Text = "testing"
        Me.btnTesting.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(123, 151)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(172, 19)
        Me.TextBox1.TabIndex = 36
        Me.TextBox1.Text = "10,-5"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(123, 171)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(172, 19)
        Me.TextBox2.TabIndex = 37
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 233)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnTesting)
        Me.Controls.Add(Me.btnVision)
        Me.Controls.Add(Me.btnTDS01V)
        Me.Controls.Add(Me.btnComSwitch2)
        Me.Controls.Add(Me.comboComID3)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.comboComID2)
        Me.Controls.Add(Me.comboComID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtTmpature)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.btnJoint)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label_batt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnComSwitch)
        Me.Controls.Add(Me.BtnExit)
        Me.Name = "frmMain"
        Me.Text = "メイン"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents btnComSwitch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_batt As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnJoint As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTmpature As System.Windows.Forms.TextBox
    Friend WithEvents comboComID As System.Windows.Forms.TextBox
    Friend WithEvents comboComID2 As System.Windows.Forms.TextBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents comboComID3 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents btnComSwitch2 As System.Windows.Forms.Button
    Friend WithEvents SerialPort3 As System.IO.Ports.SerialPort
    Friend WithEvents btnTDS01V As System.Windows.Forms.Button
    Friend WithEvents btnVision As System.Windows.Forms.Button
    Friend WithEvents btnTesting As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

End Class
