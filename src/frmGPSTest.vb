Imports System.Math

Public Class frmGPSTest
    ''' <summary>
    ''' Shared with the RoboIO_Move.avoid2 calls; while it is nonzero at the top of a non-first
    ''' pass, the heading comes from move_angle_last instead of GPS and the straight leg of that
    ''' pass is skipped.
    ''' </summary>
    Public avoid_flg As Integer
    ''' <summary>
    ''' Written by the UI thread (Button5, Button3, Button2) and polled by the homing loop,
    ''' wait_running and the background GPS reader, so one flag stops motion and logging together.
    ''' </summary>
    Public abort_flg As Boolean
    ''' <summary>
    ''' Latest complete $GPGGA line, written by the background reader and read by the homing loop
    ''' and Button1.
    ''' </summary>
    Public lastGPSdata As String
    ''' <summary>
    ''' Parsed form of lastGPSdata; the homing loop copies it into position(0) each pass.
    ''' </summary>
    Public lastPosition As RoboIO_GPS.position

    Private speed As Double     ' in km/h

    ''' <summary>
    ''' Path-tracing homing: reads target fixes from the path file one $GPGGA at a time, and each
    ''' pass compares the current fix (position(0)) with the target (position(2)), turns to correct
    ''' the heading, then drives a capped straight leg. It runs on the UI thread and stays
    ''' responsive only through the DoEvents calls in this loop and in wait_running.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim angle_diff As Double    ' in rad
        Dim dist_request As Double  ' in meter
        Dim move_angle As Double    ' in rad
        Dim move_angle_last As Double   ' in rad
        Dim dist_goal As Double     ' in meter
        Dim Deg_course As Double    ' in rad
        Dim ret_code As Integer
        Dim moving_flg As Boolean

        Dim avoid_angle As Double
        Dim captured_angle As Double
        Dim dist_start_end As Double    '  in meter

        Dim dir_new As Double
        Dim dir_last As Double

        Dim NMEA_this As String
        Dim power_code As Integer
        Dim torque As Byte()
        ReDim torque(2)
        Dim direction As Byte()
        ReDim direction(2)
        Dim position(2) As RoboIO_GPS.position
        Dim dist_decision As Double
        Dim Result As MsgBoxResult
        Dim dist_count_target As Integer
        position(2) = New RoboIO_GPS.position
        Dim total_move_dist As Double
        Dim thermo As Double  '  ボディー温度
        Dim abort_check As Integer

        Dim playerObject As New System.Media.SoundPlayer

        ' True means the next pass runs the first-leg branch: a fixed straight run with no turn,
        ' because there is no previous fix yet to measure a heading from.
        moving_flg = True
        avoid_flg = 0
        ' abort_flg is cleared here and when the GPS reader starts, so a stop ends both.
        abort_flg = False

        ' Both this cap and dist_start_end come from the same text box; with Option Strict off,
        ' text that is not numeric makes this implicit conversion throw.
        dist_decision = txtDistUnit.Text
        abort_check = 0
        ' Bit 0 of abort_check enables the touch-sensor abort.
        If chkTouchAbort.Checked = True Then
            abort_check = abort_check + 1   ' bit0 on
        End If

        NMEA_this = ""

        dist_start_end = txtDistUnit.Text
        ' ComboBox1 (1 to 5) is passed to the move calls as power_code.
        power_code = ComboBox1.Text


        Dim filename2 As String
        filename2 = txtPathFilename.Text

        dist_goal = 0.0

        ' Homing reads only lastPosition and never the serial port itself, so the background
        ' reader started by Button3 must already be running.
        If bakGPS_read.IsBusy = False Then
            Result = MsgBox("ＧＰＳデータの連続取り込みをＯＮにしてから実行してください。", vbInformation)
            Exit Sub
        End If

        txtNavilog.AppendText("Ｐａｔｈトレーシングモード" & vbCrLf)

        ' path fileを開く
        If My.Computer.FileSystem.FileExists(filename2) Then
            ' File number 1 stays open for the whole run; later waypoints are read from it by
            ' get_NMEA_line, and it is closed after the loop or on the early error exit.
            FileOpen(1, filename2, OpenMode.Input)
        Else
            Result = MsgBox("エラー！トレース対象のパスファイルがありません。", vbInformation)
            Exit Sub
        End If


        ' 最初のポジションのNMEAセンテンスを読み込む
        get_NMEA_line("$GPGGA", NMEA_this, ret_code, 1)

        ' A ret_code of 0 means no $GPGGA line was found; 1 means NMEA_this holds one.
        If ret_code = 0 Then
            Result = MsgBox("エラー！指定のパスファイルにＧＰＧＧＡセンテンスがありませんでした。", vbInformation)
            FileClose(1)
            Exit Sub
        End If

        txtNavilog.AppendText("次の目的地は・・・" & NMEA_this & vbCrLf)

        'First position をセット
        RoboIO_GPS.get_latitude_longitude_NMEA(NMEA_this, position(2))

        ' タッチスタートであればタッチウェイト
        If chkTouchStart.Checked = True Then
            ' Blocks until the touch sensor changes and the set delay passes, before any motion
            ' starts.
            Call touch_wait()
        End If


        Button2.BackColor = Values.active_button_color

        ' *** START Main loop
        Do
            ' GPSきちっと取れてる？
            If lastPosition.E_deg = 0.0 Then
                ' A longitude degree of 0 is taken as no fix, so homing stops before moving.
                Result = MsgBox("エラー！ＧＰＳが衛星を捕捉していません。", vbInformation)
                Exit Do
            End If

            ' GPS入力間隔３秒なので待ってやらないとダメ
            Threading.Thread.Sleep(2100)

            ' 現在の位置取得
            txtNavilog.AppendText("現在位置取得" & vbCrLf)
            ' position(0) always gets the newest fix; position(1) follows it only while moving_flg
            ' is True, so later it keeps the fix from before the last leg.
            position(0) = lastPosition
            If moving_flg = True Then
                position(1) = lastPosition
            End If

            Call show_present_position(lastGPSdata)


            ' ボディー温度取得
            Call SIO.read_thrmo(thermo)
            ' The body temperature is only logged and never checked.
            txtNavilog.AppendText("ボディー内温度：" & Format(thermo, "0.0") & "℃" & vbCrLf)

            ' 目標までの方向・距離を計算
            get_diffrence(position, dist_goal, Deg_course, 1)
            ' The mode-1 call of get_diffrence fills the distance and course to the target; the
            ' course is in radians with east as 0, so the log converts it, for example 1.5708 rad
            ' to 90.00°.
            txtNavilog.AppendText("目標までの距離：" & Format(dist_goal, "0.0") & "(m) 方向（東が０°／Ｘ軸）：" & Format(Deg_course / PI * 180.0, "0.00") & "°" & vbCrLf)

            ' 次の目的地に近かったら、その次をLoad
            If dist_goal < Val(txtGoal_area.Text) Then
                ' Arrival is any fix within the goal-area radius. With a radius of 2 and dist_goal
                ' 1.5, the next $GPGGA is loaded; Val turns text that is not a number into 0,
                ' which no distance is below.
                txtNavilog.AppendText("目的地に到着" & vbCrLf)

                ' The relative path resolves against the working directory of the process.
                playerObject.SoundLocation = ".\passing_waypoint.wav"

                playerObject.Play()
                ' Reset before the read, so the value stays 0 if the file has no further fix.
                dist_goal = 0.0

                ' Reads on from where the previous read in file 1 stopped; a ret_code other than 1
                ' means the path is finished.
                get_NMEA_line("$GPGGA", NMEA_this, ret_code, 1)
                If ret_code = 1 Then
                    txtNavilog.AppendText("次の目的地は・・・" & NMEA_this & vbCrLf)
                    ' Next Position をセット
                    RoboIO_GPS.get_latitude_longitude_NMEA(NMEA_this, position(2))
                    ' サイズ（＝距離）と方向を計算
                    get_diffrence(position, dist_goal, Deg_course, 1)
                    txtNavilog.Text = txtNavilog.Text & _
                                    "目標までの距離：" & Format(dist_goal, "0.0") & "(m) 方向（東が０°／Ｘ軸）：" & Format(Deg_course / PI * 180.0, "0.00") & "°" & vbCrLf
                Else
                    txtNavilog.AppendText("最終目的地に到着" & vbCrLf)

                    Exit Do
                End If

            End If

            ' 初回ループの場合
            If moving_flg = True Then
                ' The first pass uses the straight-leg length from txtDistUnit and does not turn.
                txtNavilog.AppendText("ループ初回例外処理（" & Str(dist_start_end) & "ｍ直進）開始" & vbCrLf)
                moving_flg = False

                ' 前方１マス直進
                Call RoboIO_Move.go_foward(dist_start_end, power_code, abort_check)
                ' dist_count2 is cleared after every move command, just before wait_running.
                frmJoint.dist_count2 = 0
                Call wait_running()

                ' 直進が障害物などアボートしたときはミイラになる！
                If frmJoint.flg_running <> 0 Then

                    ' Status 8 starts an avoid2 manoeuvre, and moving_flg is set back to True so
                    ' the next pass repeats this first-leg run instead of using a heading measured
                    ' across the detour.
                    If frmJoint.flg_running = 8 Then
                        Call RoboIO_Move.avoid2(dir_new, dir_last, avoid_angle, avoid_flg)
                        moving_flg = True
                    End If

                    txtNavilog.AppendText("障害物　検出停止ステータス：" & Str(frmJoint.flg_running) & vbCrLf)
                End If

            Else
                ' *** 初回ループ以外

                ' *** 直前の直線移動距離と移動方向を計算
                txtNavilog.Text = txtNavilog.Text & _
                    "直前の直線移動距離と方向を計算" & vbCrLf
                ' get_diffrence in mode 0 measures the leg from position(1) to position(0), which
                ' is logged as the actual movement and gives the heading actually driven.
                If avoid_flg = 0 Then
                    get_diffrence(position, total_move_dist, move_angle, 0)
                    txtNavilog.Text = txtNavilog.Text & _
                        "＜実績＞移動距離：" & Format(total_move_dist, "0.0") & "(m) 移動方向（東が０°／Ｘ軸）：" & Format(move_angle / PI * 180.0, "0.00") & "°" & vbCrLf

                    angle_diff = Deg_course - move_angle
                Else
                    ' After an avoidance the GPS leg no longer shows the heading, so the heading
                    ' kept from the last pass is used and the flag is cleared.
                    angle_diff = Deg_course - move_angle_last
                    avoid_flg = 0
                End If

                ' Wraps the error into -PI..PI so the robot turns the short way. Example: course
                ' 170° (2.967) minus heading -170° (-2.967) gives 5.934, which becomes 5.934 - 2π
                ' = -0.349, a 20° turn the other way.
                If angle_diff > PI Then
                    angle_diff = -2.0 * PI + angle_diff
                End If
                ' The same wrap for the negative side; only one step is needed because both angles
                ' lie within ±PI.
                If angle_diff < -PI Then
                    angle_diff = 2.0 * PI + angle_diff
                End If

                ' 回転しながら直進
                ' THRESHOLD_turning = +-6°
                If Math.Abs(angle_diff) > PI / 30.0 And moving_flg = False Then

                    ' PI / 30 is 6°, so smaller heading errors go straight to the forward leg
                    ' without a turn.
                    txtNavilog.Text = txtNavilog.Text & _
                        "旋回中（角度：" & Format(angle_diff / PI * 180.0, "0") & "°）" & vbCrLf

                    ' dist_count_target is filled by the turn call, and the partial-turn ratio
                    ' below depends on it.
                    Call RoboIO_Move.turn0(angle_diff, power_code, abort_check, dist_count_target, False)
                    frmJoint.dist_count2 = 0
                    Call wait_running()

                    ' Assumes the whole turn was done; the stop branch below replaces this with
                    ' the part actually turned.
                    move_angle = move_angle + angle_diff

                    Values.joint_data_new(1) = Values.joint_data_org(1)
                    Values.joint_data_new(2) = Values.joint_data_org(2)
                    ' After each turn the values of joints 1 and 2 are set back from
                    ' joint_data_org and sent to the servos, whatever the turn result was.
                    SIO.move_servo(Values.joint_data_new, Values.joint_data_last)

                    If frmJoint.flg_running <> 0 Then          ' if any error detected, igrnoe following movement
                        txtNavilog.Text = txtNavilog.Text & _
                            "障害物　検出停止ステータス：" & Str(frmJoint.flg_running) & vbCrLf
                        ' The share of the turn done before the stop, scaled to the angle.
                        ' Example: 50 of 100 counts on a 0.4 rad turn gives 0.2 rad.
                        captured_angle = frmJoint.dist_count1 / dist_count_target * angle_diff
                        move_angle = move_angle - angle_diff + captured_angle

                        If frmJoint.flg_running = 8 Then
                            Call RoboIO_Move.avoid2(dir_new, dir_last, avoid_angle, avoid_flg)
                        End If

                        ' avoid_angle keeps the value from the latest avoid2 call, or 0
                        ' before any, and it is added to the heading on every stop.
                        move_angle = move_angle + avoid_angle
                    End If


                    txtNavilog.Text = txtNavilog.Text & _
                        "現在位置取得" & vbCrLf
                    ' Takes a newer fix after the turn so that the distance, and with it
                    ' dist_request, uses the latest GPS line.
                    position(0) = lastPosition
                    Call show_present_position(lastGPSdata)
                    ' サイズ（＝距離）と方向を計算
                    get_diffrence(position, dist_goal, Deg_course, 1)
                    txtNavilog.AppendText("目標までの距離：" & Format(dist_goal, "0.0") & "(m) 方向（東が０°／Ｘ軸）：" & Format(Deg_course / PI * 180.0, "0.00") & "°" & vbCrLf)
                End If

                ' *** 残り距離を１ｍ辺り５ｍにする
                If dist_goal > dist_decision Then
                    ' Caps each straight leg, so the heading is checked again after each leg. With
                    ' a cap of 5: 12.3 m left gives 5, and 3.2 m left gives 3.2.
                    dist_request = dist_decision
                Else
                    dist_request = dist_goal
                End If

                ' Keeps the fix from before this leg, so the mode-0 measurement on the next pass
                ' covers only this leg.
                position(1) = position(0)      ' 直前のポジションをホールド

                ' *** 直進
                If avoid_flg = 0 Then
                    txtNavilog.Text = txtNavilog.Text & _
                        "直進中（距離：" & Format(dist_request, "0.0") & "ｍ）" & vbCrLf
                    ' Skipped when the turn stop above started an avoidance, so the next pass
                    ' corrects the heading first.
                    Call RoboIO_Move.go_foward(dist_request, power_code, abort_check)
                    frmJoint.dist_count2 = 0
                    Call wait_running()

                    If frmJoint.flg_running <> 0 Then
                        txtNavilog.Text = txtNavilog.Text & _
                    "障害物　検出停止ステータス：" & Str(frmJoint.flg_running) & vbCrLf

                        If frmJoint.flg_running = 8 Then
                            Call RoboIO_Move.avoid2(dir_new, dir_last, avoid_angle, avoid_flg)
                        End If

                        ' Like the turn branch, every stop adds avoid_angle to the heading
                        ' estimate, even when the status was not 8.
                        move_angle = move_angle + avoid_angle
                    End If
                End If
            End If
            ' Kept for the next pass, where it stands in for the GPS heading after an avoidance.
            move_angle_last = move_angle
            ' Lets a click on Button5 set abort_flg before the check below.
            Application.DoEvents()

            ' Abort is checked once per pass here and also inside wait_running during each move.
            If abort_flg = True Then
                Call SIO.stop_moving()
                txtNavilog.Text = txtNavilog.Text & _
                    "ホーミングはアボートされました。" & vbCrLf
                Exit Do
            End If

        Loop   ' *** 次の１コマへ

        ' Every exit from the loop goes through here, so the button color is restored and file 1
        ' is closed.
        Button2.BackColor = Values.org_back_color

        FileClose(1)

    End Sub

    ''' <summary>
    ''' Blocks until the current wheel move finishes: it takes a first status, starts frmJoint's
    ''' timer and stopwatch, and spins on DoEvents while frmJoint.flg_running is 1. The loop has no
    ''' sleep, so it keeps one CPU core busy while the robot moves.
    ''' </summary>
    Public Sub wait_running()

        ' The initial read sets flg_running, so a move that has already ended gives a status other
        ' than 1 and the loop runs only once.
        Call SIO.read_wheel(frmJoint.flg_running, frmJoint.dist_count1)
        Call frmJoint.Timer_moving.Start()
        Call frmJoint.stpw.Reset()
        Call frmJoint.stpw.Start()

        ' The loop leaves flg_running to the timer on frmJoint, so without that timer running this
        ' loop only ends on abort.
        Do
            Application.DoEvents()
            ' On abort the wheels are stopped and the status is read again, so callers see the
            ' stop status instead of 1.
            If abort_flg = True Then
                Call SIO.stop_moving()
                Call frmJoint.Timer_moving.Stop()
                lblSpeed.Text = "0.0"
                Call SIO.read_wheel(frmJoint.flg_running, frmJoint.dist_count1)
                Exit Do
            End If
        Loop While frmJoint.flg_running = 1

        ' Read once more so callers see the final dist_count1, which the partial-turn calculation
        ' uses, and the final status, unless the timer stopped the run with 8 (PSD) or 9 (sonic).
        Dim timer_status As Integer = frmJoint.flg_running
        Call SIO.read_wheel(frmJoint.flg_running, frmJoint.dist_count1)
        ' Keeps a sensor stop reported by the timer from being overwritten by the plain wheel
        ' status of the second read.
        If timer_status = 8 Or timer_status = 9 Then frmJoint.flg_running = timer_status
        lblSpeed.Text = "0.0"

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Only hides this form, so the GPS reader and open files carry on.
        Me.Visible = False
        frmJoint.Visible = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Logs the latest raw GPS line and puts it in txtN_deg, which btnGetOffset needs.
        show_present_position(lastGPSdata)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        lastGPSdata = ""
        ' Cleared before the reader starts, because the reader exits as soon as it sees the flag
        ' set.
        abort_flg = False
        ' RunWorkerAsync throws if the worker is already busy, so Button3 is disabled until the
        ' reader has stopped.
        bakGPS_read.RunWorkerAsync()
        Button3.BackColor = System.Drawing.Color.YellowGreen   ' Green
        Button1.Enabled = True
        Button3.Enabled = False

    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        OpenFileDialog1.ShowDialog()
        ' A cancelled dialog returns an empty FileName, which clears the path box.
        txtPathFilename.Text = OpenFileDialog1.FileName

    End Sub

    Private Sub show_present_position(ByVal gpstext_work As String)

        txtNavilog.Text = txtNavilog.Text & gpstext_work & vbCrLf
        txtN_deg.Text = gpstext_work

    End Sub

    Private Sub btnNaviSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaviSave.Click

        Dim FileName As String
        FileName = ""

        ' get_unique_fname supplies the log file name with this suffix.
        get_unique_fname(FileName, "_GPS_Navilog.txt")
        ' A free number, as homing may hold number 1 open for its path file meanwhile.
        Dim file_number As Integer = FreeFile()
        FileOpen(file_number, FileName, OpenMode.Output)
        Print(file_number, txtNavilog.Text)
        FileClose(file_number)

        ' The saved log name is put into the path-file box that Button2 reads.
        txtPathFilename.Text = FileName

    End Sub

    Private Sub btnNaviClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNaviClear.Click

        txtNavilog.Text = ""

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' ***   アボート
        ' ***     即座に停止し、アボートフラグを立てる
        abort_flg = True
        ' Only sets the flag; motion stops when the homing loop or wait_running next checks it.
        txtNavilog.AppendText("アボートがリクエストされました。")
        Button1.Enabled = False

    End Sub

    ''' <summary>
    ''' The background GPS logger: it opens the GPS port (and optionally the compass port), then
    ''' copies every received line into a new _path.txt log under file number 2 until abort_flg is
    ''' set. $GPGGA lines also update lastGPSdata and lastPosition for homing. Each $GPGGA line is
    ''' followed by a speed line, and when the compass is on, each received line is followed by
    ''' compass lines.
    ''' </summary>
    Private Sub bakGPS_read_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bakGPS_read.DoWork

        Dim NMEA_data_cache As String    ' GPSから直接読み込んだＮＭＥＡデータ
        Dim MG2_line As String

        Dim FileName As String


        Dim str_temp() As String
        ReDim str_temp(3)
        Dim comp_angle() As Double
        ReDim comp_angle(3)
        Dim MG1_line As String
        Dim i As Integer
        Dim comp_data2 As String
        Dim barray(256) As Byte
        Dim Result As MsgBoxResult
        Dim NMEA_temp() As String

        ' ** チャンネルＢをオープン
        Try
            ' With Option Strict off, text that is not a number here throws an exception the
            ' catches below do not handle.
            frmMain.SerialPort2.BaudRate = frmMain.ComboBox2.Text
            frmMain.SerialPort2.PortName = frmMain.comboComID2.Text
            frmMain.SerialPort2.NewLine = vbCrLf
            frmMain.SerialPort2.Open()

        Catch ex As System.IO.IOException
            Result = MsgBox("エラー！シリアルポートＣｈＢのオープンに失敗しました。", vbInformation)
            Exit Sub
        Catch ex As UnauthorizedAccessException
            Result = MsgBox("エラー！シリアルポートＣｈＢのオープンに失敗しました。", vbInformation)
            ' ACCESS DENIED MESSAGE
            Exit Sub
        End Try


        ' Each compass command is followed by a ReadLine, so the sequence waits for one reply line
        ' per command and blocks if none comes.
        If chkCompass.Checked = True Then
            Try
                frmMain.SerialPort3.BaudRate = frmMain.ComboBox3.Text
                frmMain.SerialPort3.PortName = frmMain.comboComID3.Text
                frmMain.SerialPort3.NewLine = vbCrLf
                frmMain.SerialPort3.Open()

                frmMain.SerialPort3.WriteLine("0F")
                comp_data2 = frmMain.SerialPort3.ReadLine()

                Threading.Thread.Sleep(300)

                frmMain.SerialPort3.WriteLine("051027A60000")
                comp_data2 = frmMain.SerialPort3.ReadLine()

                Threading.Thread.Sleep(2)

                frmMain.SerialPort3.WriteLine("0D83")
                comp_data2 = frmMain.SerialPort3.ReadLine()

                ' ** ホールドをスタート


                Threading.Thread.Sleep(2)

                frmMain.SerialPort3.WriteLine("21")
                comp_data2 = frmMain.SerialPort3.ReadLine()
                Threading.Thread.Sleep(2)

            Catch ex As System.IO.IOException
                Result = MsgBox("エラー！シリアルポートＣｈ３のオープンに失敗しました。", vbInformation)
            Catch ex As UnauthorizedAccessException
                Result = MsgBox("エラー！シリアルポートＣｈ３のオープンに失敗しました。", vbInformation)
                ' ACCESS DENIED MESSAGE
            End Try
        End If


        ' Drops GPS data buffered while the ports were set up, so logging starts with fresh lines.
        frmMain.SerialPort2.DiscardInBuffer()

        NMEA_data_cache = ""
        FileName = ""

        get_unique_fname(FileName, "_path.txt")
        ' File number 2 is reserved for this log; homing uses 1, and the offset tools use 11 and
        ' 13.
        FileOpen(2, FileName, OpenMode.Output)

        Do
            ' Checked only between lines, and ReadLine blocks until a whole line arrives, so an
            ' abort takes effect only after the next GPS line.
            If abort_flg = True Then
                frmMain.SerialPort2.Close()
                frmMain.SerialPort3.Close()
                FileClose(2)
                ' The buttons belong to the UI thread, so they are set there.
                BeginInvoke(Sub()
                                Button3.BackColor = Values.org_back_color
                                Button1.Enabled = False
                                Button3.Enabled = True
                            End Sub)
                ' After this the reader returns, and Button3 can start a new one.
                bakGPS_read.Dispose()

                Exit Do
            End If
            NMEA_data_cache = frmMain.SerialPort2.ReadLine()

            NMEA_temp = NMEA_data_cache.Split(",")

            ' Every line is logged raw, not only $GPGGA, so the log can be used as a path file for
            ' homing.
            PrintLine(2, NMEA_data_cache)


            If NMEA_temp(0) = "$GPGGA" Then
                lastGPSdata = NMEA_data_cache
                RoboIO_GPS.get_latitude_longitude_NMEA(lastGPSdata, lastPosition)

                ' Adds a "$Speed(km/h)," line with the current label text after each fix.
                Print(2, "$Speed(km/h),")
                PrintLine(2, lblSpeed.Text)
            End If

            ' A compass port that failed to open is left out, and the GPS lines are still logged.
            If chkCompass.Checked = True And frmMain.SerialPort3.IsOpen Then

                ' 読み込みトリガー（6.4ms遅延）
                frmMain.SerialPort3.WriteLine("29")
                ' The first twelve characters of the reply are read as three 4-digit hex fields
                ' below.
                comp_data2 = frmMain.SerialPort3.ReadLine()

                MG1_line = "$MG1," & comp_data2
                PrintLine(2, MG1_line)
                MG2_line = "$MG2"

                For i = 0 To 2
                    ' Field i is taken from characters i*4+1 to i*4+4 of the reply.
                    str_temp(i) = Mid(comp_data2, i * 4 + 1, 4)
                    If Mid(str_temp(i), 1, 1) = "F" Then
                        ' A leading F is read as a negative 16-bit value in tenths. Example: FF9C
                        ' is 65436, and (65436 - 65536) / 10 gives -10.0.
                        comp_angle(i) = (-65536.0 + Convert.ToInt32(str_temp(i), 16)) / 10.0
                    Else
                        ' Other fields are read as positive hex tenths, so 0123 gives 291 / 10 =
                        ' 29.1.
                        comp_angle(i) = Val("&h" & str_temp(i)) / 10.0
                    End If
                    MG2_line = MG2_line & "," & Str(comp_angle(i))
                Next

                ' The parsed angles are written as "$MG2,a,b,c" after the raw "$MG1" line.
                PrintLine(2, MG2_line)
            End If
        Loop

    End Sub


    ''' <summary>
    ''' End stops the whole process at once, without closing the open files or ports.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click

        End

    End Sub

    ''' <summary>
    ''' Measures the offset from the fix stored in .\origine.txt to the last fix held in txtN_deg,
    ''' using the same mode-1 get_diffrence as homing, and writes the distance and course (radians)
    ''' into the offset boxes for btnOffsetPath.
    ''' </summary>
    Private Sub btnGetOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetOffset.Click

        Dim NMEA_this As String
        Dim position(2) As RoboIO_GPS.position
        Dim Result As MsgBoxResult
        Dim ret_code As Integer
        position(2) = New RoboIO_GPS.position
        Dim dist_goal As Double     ' in meter
        Dim Deg_course As Double    ' in rad

        ' txtN_deg is filled only by show_present_position, so a fix must be taken first.
        If txtN_deg.Text = "" Then
            MsgBox("先に「単発取り込み」で最新座標を取得してください", vbExclamation)
            Exit Sub
        End If

        ' origine_fileを開く
        NMEA_this = ""
        ' A missing origine.txt makes FileOpen throw, because this call has no existence check.
        FileOpen(11, ".\origine.txt", OpenMode.Input)
        get_NMEA_line("$GPGGA", NMEA_this, ret_code, 11)

        If ret_code = 0 Then
            Result = MsgBox("エラー！指定のパスファイルにＧＰＧＧＡセンテンスがありませんでした。", vbInformation)
            FileClose(11)
            Exit Sub
        End If

        txtNavilog.AppendText("オフセット基準点・・・" & NMEA_this & vbCrLf)
        FileClose(11)

        ' The reference fix goes in position(0) and the current one in position(2), the same slots
        ' homing uses for the present fix and the target.
        RoboIO_GPS.get_latitude_longitude_NMEA(NMEA_this, position(0))

        NMEA_this = txtN_deg.Text
        RoboIO_GPS.get_latitude_longitude_NMEA(NMEA_this, position(2))

        dist_goal = 0.0
        Deg_course = 0.0
        get_diffrence(position, dist_goal, Deg_course, 1)
        ' Written without rounding, so that btnOffsetPath reads back the full value with Val.
        txtOffsetDist.Text = Format(dist_goal, "")
        txtOffsetDir.Text = Format(Deg_course, "")

    End Sub

    ''' <summary>
    ''' Shifts every $GPGGA fix in .\path_org.txt by the measured offset and writes the result to
    ''' .\path.txt as new $GPGGA lines with fixed values in the other fields. The offset is turned
    ''' into east/north metres once and offset_position applies it to each fix.
    ''' </summary>
    Private Sub btnOffsetPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOffsetPath.Click

        Dim dX As Double    ' in meter
        Dim dY As Double    ' in meter
        Dim offset_dist As Double
        Dim offset_course As Double    ' in rad
        Dim NMEA_origine As String
        Dim N_degi As String    ' ラーティチュード（文字列）
        Dim E_degi As String    ' ロングティチュード（文字列）
        Dim NMEA_offset2 As String
        Dim path_file_name, path_offset_file_name As String
        Dim position As RoboIO_GPS.position
        Dim Result As MsgBoxResult
        Dim ret_code As Integer

        offset_dist = Val(txtOffsetDist.Text)
        offset_course = Val(txtOffsetDir.Text)

        ' Both values 0 mean that btnGetOffset has not been run, or that its boxes held no number.
        If offset_dist = 0.0 And offset_course = 0.0 Then
            MsgBox("オフセット値が求まっていません。（計算操作忘れ？）", vbExclamation)
            Exit Sub
        End If

        ' Polar to Cartesian, with the course measured from east. Example: 10 m at PI/2 gives dX ≈
        ' 0 and dY = 10.
        dX = offset_dist * Math.Cos(offset_course)
        dY = offset_dist * Math.Sin(offset_course)

        ' path fileを開く
        N_degi = ""
        E_degi = ""
        NMEA_origine = ""
        path_offset_file_name = ".\path_org.txt"
        path_file_name = ".\path.txt"

        ' Opening path.txt for Output replaces any existing path file.
        FileOpen(11, path_offset_file_name, OpenMode.Input)
        FileOpen(13, path_file_name, OpenMode.Output)

        Do While EOF(11) = False
            ' ---    オリジナルから読み込む
            get_NMEA_line("$GPGGA", NMEA_origine, ret_code, 11)
            ' get_NMEA_line skips lines that are not $GPGGA, so the last call can reach the end of
            ' the file without finding one.
            If ret_code = 0 Then
                ' Lines after the last GPGGA end the file; only a file with none is an error.
                If N_degi <> "" Then Exit Do
                Result = MsgBox("エラー！指定のパスファイルにＧＰＧＧＡセンテンスがありませんでした。", vbInformation)
                FileClose(11)
                FileClose(13)
                Exit Sub
            End If

            RoboIO_GPS.get_latitude_longitude_NMEA(NMEA_origine, position)

            offset_position(dX, dY, position)

            ' Degrees are padded to 2 digits and minutes to 7 characters. Example: 35 and 5.1234
            ' give "3505.1234".
            N_degi = Format(position.N_deg, "0").PadLeft(2, "0")
            N_degi = N_degi & Format(position.N_min, "0.0000").PadLeft(7, "0")

            ' Longitude degrees take 3 digits, so 139 and 41.5 give "13941.5000".
            E_degi = Format(position.E_deg, "0").PadLeft(3, "0")
            E_degi = E_degi & Format(position.E_min, "0.0000").PadLeft(7, "0")

            ' Only the latitude and longitude change; every other field of the line is written as
            ' a fixed value.
            NMEA_offset2 = "$GPGGA,230436," & N_degi &
                        ",N," & E_degi & ",E,1,10,1.0,0.0,M,34.1,M,,*48"

            PrintLine(13, NMEA_offset2)

        Loop

        FileClose(11)
        FileClose(13)

        ' The path file names used here are fixed and do not depend on txtPathFilename.
        Result = MsgBox("処理終了。（.\path_org.txt→.\path.txt）", vbOKOnly)

    End Sub


    ''' <summary>
    ''' Shows a message, then polls the touch sensor every 100 ms until read_touch returns a value
    ''' other than 3, plays a cue, and sleeps for the set seconds, all on the UI thread.
    ''' </summary>
    Private Sub touch_wait()

        Dim result As MsgBoxResult
        Dim touch_flg As Integer

        Dim wait_sec As Integer

        Dim playerObject As New System.Media.SoundPlayer

        Dim tw_txt As String

        tw_txt = "タッチセンサを触って" & txtTouchWait.Text & "秒たつとスタートします。"
        result = MsgBox(tw_txt, MsgBoxStyle.Information)

        ' タッチセンサ反応待ち
        Do
            Call SIO.read_touch(touch_flg)

            Threading.Thread.Sleep(100)
            Application.DoEvents()
        Loop While touch_flg = 3


        playerObject.SoundLocation = ".\wait_mode.wav"
        ' PlaySync blocks until the sound ends, so the delay starts after the cue.
        playerObject.PlaySync()

        ' Seconds to milliseconds: "3" gives 3000; Val gives 0 for text that is not a number, so
        ' there is no delay.
        wait_sec = Val(txtTouchWait.Text) * 1000
        Threading.Thread.Sleep(wait_sec)


    End Sub
End Class
