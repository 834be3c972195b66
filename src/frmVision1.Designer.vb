<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVision1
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkRenameFile = New System.Windows.Forms.CheckBox
        Me.lblROI_XY = New System.Windows.Forms.Label
        Me.chkChangeROI = New System.Windows.Forms.CheckBox
        Me.txtLeft_cam_id = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMax_pixnum = New System.Windows.Forms.TextBox
        Me.txtMin_pixnum = New System.Windows.Forms.TextBox
        Me.txtMax_dist = New System.Windows.Forms.TextBox
        Me.txtMin_dist = New System.Windows.Forms.TextBox
        Me.chkColorCollect = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtColor_th = New System.Windows.Forms.TextBox
        Me.pictColorSample = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkSwapImage = New System.Windows.Forms.CheckBox
        Me.btnImgFileRead = New System.Windows.Forms.Button
        Me.chkSwitchImage = New System.Windows.Forms.CheckBox
        Me.btnCapture1 = New System.Windows.Forms.Button
        Me.picRightCam = New System.Windows.Forms.PictureBox
        Me.picLeftCam = New System.Windows.Forms.PictureBox
        Me.btnCloseWindow = New System.Windows.Forms.Button
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.txtMessages = New System.Windows.Forms.TextBox
        Me.pictRader = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSaveText = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.pictLeftWindow = New System.Windows.Forms.PictureBox
        Me.pictRightWindow = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.txtDirectionOffset_Y = New System.Windows.Forms.TextBox
        Me.btnAreaMatch = New System.Windows.Forms.Button
        Me.btnRun = New System.Windows.Forms.Button
        Me.txtDirectionOffset_X = New System.Windows.Forms.TextBox
        Me.chkLineRecog = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        CType(Me.pictColorSample, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRightCam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLeftCam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictRader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictLeftWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictRightWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkRenameFile)
        Me.Panel1.Controls.Add(Me.lblROI_XY)
        Me.Panel1.Controls.Add(Me.chkChangeROI)
        Me.Panel1.Controls.Add(Me.txtLeft_cam_id)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtMax_pixnum)
        Me.Panel1.Controls.Add(Me.txtMin_pixnum)
        Me.Panel1.Controls.Add(Me.txtMax_dist)
        Me.Panel1.Controls.Add(Me.txtMin_dist)
        Me.Panel1.Controls.Add(Me.chkColorCollect)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtColor_th)
        Me.Panel1.Controls.Add(Me.pictColorSample)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.chkSwapImage)
        Me.Panel1.Controls.Add(Me.btnImgFileRead)
        Me.Panel1.Controls.Add(Me.chkSwitchImage)
        Me.Panel1.Controls.Add(Me.btnCapture1)
        Me.Panel1.Controls.Add(Me.picRightCam)
        Me.Panel1.Controls.Add(Me.picLeftCam)
        Me.Panel1.Location = New System.Drawing.Point(9, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(831, 289)
        Me.Panel1.TabIndex = 1
        '
        'chkRenameFile
        '
        Me.chkRenameFile.AutoSize = True
        Me.chkRenameFile.Location = New System.Drawing.Point(664, 136)
        Me.chkRenameFile.Name = "chkRenameFile"
        Me.chkRenameFile.Size = New System.Drawing.Size(149, 18)
        Me.chkRenameFile.TabIndex = 22
        Me.chkRenameFile.Text = "イメージをリネーム記録"
        Me.chkRenameFile.UseVisualStyleBackColor = True
        '
        'lblROI_XY
        '
        Me.lblROI_XY.AutoSize = True
        Me.lblROI_XY.Location = New System.Drawing.Point(232, 264)
        Me.lblROI_XY.Name = "lblROI_XY"
        Me.lblROI_XY.Size = New System.Drawing.Size(56, 14)
        Me.lblROI_XY.TabIndex = 21
        Me.lblROI_XY.Text = "RIO X, Y"
        '
        'chkChangeROI
        '
        Me.chkChangeROI.AutoSize = True
        Me.chkChangeROI.Checked = True
        Me.chkChangeROI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChangeROI.Location = New System.Drawing.Point(112, 264)
        Me.chkChangeROI.Name = "chkChangeROI"
        Me.chkChangeROI.Size = New System.Drawing.Size(102, 18)
        Me.chkChangeROI.TabIndex = 20
        Me.chkChangeROI.Text = "ＲＯＩ取得ＯＮ"
        Me.chkChangeROI.UseVisualStyleBackColor = True
        '
        'txtLeft_cam_id
        '
        Me.txtLeft_cam_id.Location = New System.Drawing.Point(744, 261)
        Me.txtLeft_cam_id.Name = "txtLeft_cam_id"
        Me.txtLeft_cam_id.Size = New System.Drawing.Size(74, 21)
        Me.txtLeft_cam_id.TabIndex = 19
        Me.txtLeft_cam_id.Text = "0"
        Me.txtLeft_cam_id.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(660, 205)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 14)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "max_dist"
        '
        'txtMax_pixnum
        '
        Me.txtMax_pixnum.Location = New System.Drawing.Point(744, 243)
        Me.txtMax_pixnum.Name = "txtMax_pixnum"
        Me.txtMax_pixnum.Size = New System.Drawing.Size(74, 21)
        Me.txtMax_pixnum.TabIndex = 17
        Me.txtMax_pixnum.Text = "20000"
        Me.txtMax_pixnum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMin_pixnum
        '
        Me.txtMin_pixnum.Location = New System.Drawing.Point(744, 224)
        Me.txtMin_pixnum.Name = "txtMin_pixnum"
        Me.txtMin_pixnum.Size = New System.Drawing.Size(74, 21)
        Me.txtMin_pixnum.TabIndex = 16
        Me.txtMin_pixnum.Text = "32"
        Me.txtMin_pixnum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMax_dist
        '
        Me.txtMax_dist.Location = New System.Drawing.Point(744, 205)
        Me.txtMax_dist.Name = "txtMax_dist"
        Me.txtMax_dist.Size = New System.Drawing.Size(74, 21)
        Me.txtMax_dist.TabIndex = 15
        Me.txtMax_dist.Text = "3000.0"
        Me.txtMax_dist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMin_dist
        '
        Me.txtMin_dist.Location = New System.Drawing.Point(744, 187)
        Me.txtMin_dist.Name = "txtMin_dist"
        Me.txtMin_dist.Size = New System.Drawing.Size(74, 21)
        Me.txtMin_dist.TabIndex = 14
        Me.txtMin_dist.Text = "300.0"
        Me.txtMin_dist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkColorCollect
        '
        Me.chkColorCollect.AutoSize = True
        Me.chkColorCollect.Checked = True
        Me.chkColorCollect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkColorCollect.Location = New System.Drawing.Point(8, 264)
        Me.chkColorCollect.Name = "chkColorCollect"
        Me.chkColorCollect.Size = New System.Drawing.Size(90, 18)
        Me.chkColorCollect.TabIndex = 13
        Me.chkColorCollect.Text = "色収集ＯＮ"
        Me.chkColorCollect.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(749, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 14)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "カラーサンプル"
        '
        'txtColor_th
        '
        Me.txtColor_th.Location = New System.Drawing.Point(744, 168)
        Me.txtColor_th.Name = "txtColor_th"
        Me.txtColor_th.Size = New System.Drawing.Size(74, 21)
        Me.txtColor_th.TabIndex = 13
        Me.txtColor_th.Text = "0.10"
        Me.txtColor_th.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pictColorSample
        '
        Me.pictColorSample.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pictColorSample.Location = New System.Drawing.Point(759, 31)
        Me.pictColorSample.Name = "pictColorSample"
        Me.pictColorSample.Size = New System.Drawing.Size(56, 56)
        Me.pictColorSample.TabIndex = 14
        Me.pictColorSample.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(660, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 14)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "left_cam_id"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(660, 243)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 14)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "max_pixnum"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(660, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 14)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "min_pixnum"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(660, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 14)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "min_dist"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(660, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "color_th"
        '
        'chkSwapImage
        '
        Me.chkSwapImage.AutoSize = True
        Me.chkSwapImage.Location = New System.Drawing.Point(664, 120)
        Me.chkSwapImage.Name = "chkSwapImage"
        Me.chkSwapImage.Size = New System.Drawing.Size(125, 18)
        Me.chkSwapImage.TabIndex = 7
        Me.chkSwapImage.Text = "イメージ左右入替"
        Me.chkSwapImage.UseVisualStyleBackColor = True
        '
        'btnImgFileRead
        '
        Me.btnImgFileRead.Location = New System.Drawing.Point(660, 9)
        Me.btnImgFileRead.Name = "btnImgFileRead"
        Me.btnImgFileRead.Size = New System.Drawing.Size(84, 37)
        Me.btnImgFileRead.TabIndex = 5
        Me.btnImgFileRead.Text = "読込表示"
        Me.btnImgFileRead.UseVisualStyleBackColor = True
        '
        'chkSwitchImage
        '
        Me.chkSwitchImage.AutoSize = True
        Me.chkSwitchImage.Location = New System.Drawing.Point(664, 103)
        Me.chkSwitchImage.Name = "chkSwitchImage"
        Me.chkSwitchImage.Size = New System.Drawing.Size(161, 18)
        Me.chkSwitchImage.TabIndex = 6
        Me.chkSwitchImage.Text = "処理後のイメージを表示"
        Me.chkSwitchImage.UseVisualStyleBackColor = True
        '
        'btnCapture1
        '
        Me.btnCapture1.Location = New System.Drawing.Point(660, 56)
        Me.btnCapture1.Name = "btnCapture1"
        Me.btnCapture1.Size = New System.Drawing.Size(84, 37)
        Me.btnCapture1.TabIndex = 4
        Me.btnCapture1.Text = "撮影認識"
        Me.btnCapture1.UseVisualStyleBackColor = True
        '
        'picRightCam
        '
        Me.picRightCam.BackColor = System.Drawing.Color.CornflowerBlue
        Me.picRightCam.Location = New System.Drawing.Point(328, 16)
        Me.picRightCam.Name = "picRightCam"
        Me.picRightCam.Size = New System.Drawing.Size(320, 240)
        Me.picRightCam.TabIndex = 1
        Me.picRightCam.TabStop = False
        '
        'picLeftCam
        '
        Me.picLeftCam.BackColor = System.Drawing.Color.CornflowerBlue
        Me.picLeftCam.Location = New System.Drawing.Point(0, 16)
        Me.picLeftCam.Name = "picLeftCam"
        Me.picLeftCam.Size = New System.Drawing.Size(320, 240)
        Me.picLeftCam.TabIndex = 0
        Me.picLeftCam.TabStop = False
        '
        'btnCloseWindow
        '
        Me.btnCloseWindow.Location = New System.Drawing.Point(759, 532)
        Me.btnCloseWindow.Name = "btnCloseWindow"
        Me.btnCloseWindow.Size = New System.Drawing.Size(75, 37)
        Me.btnCloseWindow.TabIndex = 7
        Me.btnCloseWindow.Text = "閉じる"
        Me.btnCloseWindow.UseVisualStyleBackColor = True
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'txtMessages
        '
        Me.txtMessages.Location = New System.Drawing.Point(476, 400)
        Me.txtMessages.Multiline = True
        Me.txtMessages.Name = "txtMessages"
        Me.txtMessages.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessages.Size = New System.Drawing.Size(268, 178)
        Me.txtMessages.TabIndex = 10
        '
        'pictRader
        '
        Me.pictRader.BackColor = System.Drawing.Color.White
        Me.pictRader.Location = New System.Drawing.Point(9, 308)
        Me.pictRader.Name = "pictRader"
        Me.pictRader.Size = New System.Drawing.Size(457, 271)
        Me.pictRader.TabIndex = 9
        Me.pictRader.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(759, 400)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 37)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSaveText
        '
        Me.btnSaveText.Location = New System.Drawing.Point(759, 440)
        Me.btnSaveText.Name = "btnSaveText"
        Me.btnSaveText.Size = New System.Drawing.Size(75, 37)
        Me.btnSaveText.TabIndex = 12
        Me.btnSaveText.Text = "保　存"
        Me.btnSaveText.UseVisualStyleBackColor = True
        '
        'pictLeftWindow
        '
        Me.pictLeftWindow.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pictLeftWindow.Location = New System.Drawing.Point(472, 311)
        Me.pictLeftWindow.Name = "pictLeftWindow"
        Me.pictLeftWindow.Size = New System.Drawing.Size(31, 31)
        Me.pictLeftWindow.TabIndex = 35
        Me.pictLeftWindow.TabStop = False
        '
        'pictRightWindow
        '
        Me.pictRightWindow.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pictRightWindow.Location = New System.Drawing.Point(512, 311)
        Me.pictRightWindow.Name = "pictRightWindow"
        Me.pictRightWindow.Size = New System.Drawing.Size(31, 31)
        Me.pictRightWindow.TabIndex = 36
        Me.pictRightWindow.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(552, 311)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 14)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "検査窓サイズ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(552, 344)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 14)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "光軸オフセット"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(632, 311)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(34, 21)
        Me.TextBox1.TabIndex = 39
        Me.TextBox1.Text = "16"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDirectionOffset_Y
        '
        Me.txtDirectionOffset_Y.Location = New System.Drawing.Point(672, 344)
        Me.txtDirectionOffset_Y.Name = "txtDirectionOffset_Y"
        Me.txtDirectionOffset_Y.Size = New System.Drawing.Size(34, 21)
        Me.txtDirectionOffset_Y.TabIndex = 40
        Me.txtDirectionOffset_Y.Text = "8"
        Me.txtDirectionOffset_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAreaMatch
        '
        Me.btnAreaMatch.Location = New System.Drawing.Point(472, 352)
        Me.btnAreaMatch.Name = "btnAreaMatch"
        Me.btnAreaMatch.Size = New System.Drawing.Size(75, 37)
        Me.btnAreaMatch.TabIndex = 41
        Me.btnAreaMatch.Text = "エリアマッチ測定"
        Me.btnAreaMatch.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(759, 304)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(72, 40)
        Me.btnRun.TabIndex = 42
        Me.btnRun.Text = "走　行"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'txtDirectionOffset_X
        '
        Me.txtDirectionOffset_X.Location = New System.Drawing.Point(632, 344)
        Me.txtDirectionOffset_X.Name = "txtDirectionOffset_X"
        Me.txtDirectionOffset_X.Size = New System.Drawing.Size(34, 21)
        Me.txtDirectionOffset_X.TabIndex = 43
        Me.txtDirectionOffset_X.Text = "-7"
        Me.txtDirectionOffset_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLineRecog
        '
        Me.chkLineRecog.AutoSize = True
        Me.chkLineRecog.Location = New System.Drawing.Point(552, 368)
        Me.chkLineRecog.Name = "chkLineRecog"
        Me.chkLineRecog.Size = New System.Drawing.Size(140, 18)
        Me.chkLineRecog.TabIndex = 44
        Me.chkLineRecog.Text = "水平ライン連続認識"
        Me.chkLineRecog.UseVisualStyleBackColor = True
        '
        'frmVision1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 577)
        Me.Controls.Add(Me.chkLineRecog)
        Me.Controls.Add(Me.txtDirectionOffset_X)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnAreaMatch)
        Me.Controls.Add(Me.txtDirectionOffset_Y)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.pictRightWindow)
        Me.Controls.Add(Me.pictLeftWindow)
        Me.Controls.Add(Me.btnSaveText)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.txtMessages)
        Me.Controls.Add(Me.pictRader)
        Me.Controls.Add(Me.btnCloseWindow)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmVision1"
        Me.Text = "視覚"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pictColorSample, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRightCam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLeftCam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictRader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictLeftWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictRightWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnImgFileRead As System.Windows.Forms.Button
    Friend WithEvents btnCapture1 As System.Windows.Forms.Button
    Friend WithEvents picRightCam As System.Windows.Forms.PictureBox
    Friend WithEvents picLeftCam As System.Windows.Forms.PictureBox
    Friend WithEvents btnCloseWindow As System.Windows.Forms.Button
    Friend WithEvents chkSwitchImage As System.Windows.Forms.CheckBox
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents txtMessages As System.Windows.Forms.TextBox
    Friend WithEvents pictRader As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSaveText As System.Windows.Forms.Button
    Friend WithEvents chkColorCollect As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkSwapImage As System.Windows.Forms.CheckBox
    Friend WithEvents pictColorSample As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLeft_cam_id As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMax_pixnum As System.Windows.Forms.TextBox
    Friend WithEvents txtMin_pixnum As System.Windows.Forms.TextBox
    Friend WithEvents txtMax_dist As System.Windows.Forms.TextBox
    Friend WithEvents txtMin_dist As System.Windows.Forms.TextBox
    Friend WithEvents txtColor_th As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAreaMatch As System.Windows.Forms.Button
    Friend WithEvents txtDirectionOffset_Y As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pictRightWindow As System.Windows.Forms.PictureBox
    Friend WithEvents pictLeftWindow As System.Windows.Forms.PictureBox
    Friend WithEvents chkChangeROI As System.Windows.Forms.CheckBox
    Friend WithEvents lblROI_XY As System.Windows.Forms.Label
    Friend WithEvents chkRenameFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents txtDirectionOffset_X As System.Windows.Forms.TextBox
    Friend WithEvents chkLineRecog As System.Windows.Forms.CheckBox
End Class
