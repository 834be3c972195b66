' frmJoint is a test panel that shows eight joint values in text boxes, nudges them and sends them
' through SIO, reads single sensors on demand, and starts forward, backward and turning runs
' through RoboIO_Move. Each run handler can open a CSV log as file number 1 and wait on the touch
' sensor before starting Timer_moving. Each tick logs sensors, computes speed from wheel encoder
' counts, trims joint 1 toward the selected speed, and raises stop codes from the ultrasonic and
' PSD limits. Once the wheel status is no longer 1, the tick stops the timer, returns joints 0, 1
' and 2 to their joint_data_org values, recolours the run buttons and closes the log.
Imports System.Math
Partial Public Class frmJoint
    ''' <summary>
    ''' Text boxes for joints 0 to 7, filled in frmJoint_Load. Index i matches joint_data_org(i) and
    ''' joint_data_new(i).
    ''' </summary>
    Public ar_textbox(7) As TextBox
    ''' <summary>
    ''' Paired by index with ar_textbox; the nudge buttons change only the text box whose radio
    ''' button is checked.
    ''' </summary>
    Dim ar_radiobutton(7) As RadioButton
    Dim inter_motion_data(7, 32, 9) As Integer
    Dim inter_motion_datanum(7) As Integer
    ' True while a run's motion log is open as file number 1, whatever the box shows meanwhile.
    Dim motion_log_open As Boolean
    ''' <summary>
    ''' dist_count1 holds the latest wheel encoder count and dist_count2 the count at the last speed
    ''' sample. dist_count0 receives the requested distance in counts.
    ''' </summary>
    Public dist_count0, dist_count1, dist_count2 As Integer
    ''' <summary>
    ''' Wheel status from SIO.read_wheel. The tick treats 1 as still running and 0 as a normal
    ''' finish, and sets 9 for an ultrasonic stop and 8 for a PSD stop.
    ''' </summary>
    Public flg_running As Integer
    Public dist_limit As Double
    Public dist_limit_psd As Integer
    Public stpw_time0 As Long
    Public stpw_time1 As Long
    ''' <summary>
    ''' Times the interval between speed samples; it is restarted at each run start and at each
    ''' sample.
    ''' </summary>
    Public stpw As New Stopwatch
    Public accel_notch As Integer
    Public steering_notch As Integer
    Public back_plm As Integer
    Public accel_unit As Integer
    Public steering_unit As Integer
    Public accel_newtral As Integer
    Public steering_newtral As Integer
    Public accel_min As Integer
    Public head_newtral As Integer
    ''' <summary>
    ''' Fields ending in 0 hold this tick's ultrasonic and PSD readings and those ending in 1 the
    ''' previous tick's, compared in pairs by Timer_moving_Tick.
    ''' </summary>
    Public dist_sonic0 As Double
    Public dist_sonic1 As Double
    Public dist_PSD0_L As Integer
    Public dist_PSD1_L As Integer
    Public dist_PSD0_R As Integer
    Public dist_PSD1_R As Integer

    ''' <summary>
    ''' Copies the four turn counts and diameters into Values, the reverse of the end of
    ''' frmJoint_Load, then returns to frmMain.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Values.turn_count_L1 = Val(txtTurnCountL1.Text)
        Values.turn_count_L2 = Val(txtTurnCountL2.Text)
        Values.turn_count_R1 = Val(txtTurnCountR1.Text)
        Values.turn_count_R2 = Val(txtTurnCountR2.Text)
        Values.turn_diameter_L1 = Val(txtTurnDiameterL1.Text)
        Values.turn_diameter_L2 = Val(txtTurnDiameterL2.Text)
        Values.turn_diameter_R1 = Val(txtTurnDiameterR1.Text)
        Values.turn_diameter_R2 = Val(txtTurnDiameterR2.Text)

        Me.Visible = False
        frmMain.Visible = True
    End Sub

    Private Sub frmJoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        back_plm = 300
        txtSteeringNewtral.Text = Format(joint_data_org(0), "")
        steering_newtral = Val(txtSteeringNewtral.Text)
        TextBox1.Text = txtSteeringNewtral.Text
        accel_unit = 25
        accel_newtral = joint_data_org(1)
        head_newtral = joint_data_org(2)
        ' accel_min sits eight 25-unit steps below the accelerator neutral.
        accel_min = accel_newtral - accel_unit * 8

        ar_textbox(0) = TextBox1
        ar_textbox(1) = TextBox2
        ar_textbox(2) = TextBox3
        ar_textbox(3) = TextBox4
        ar_textbox(4) = TextBox5
        ar_textbox(5) = TextBox6
        ar_textbox(6) = TextBox7
        ar_textbox(7) = TextBox8

        ar_radiobutton(0) = RadioButton1
        ar_radiobutton(1) = RadioButton2
        ar_radiobutton(2) = RadioButton3
        ar_radiobutton(3) = RadioButton4
        ar_radiobutton(4) = RadioButton5
        ar_radiobutton(5) = RadioButton6
        ar_radiobutton(6) = RadioButton7
        ar_radiobutton(7) = RadioButton8

        ' This loop overwrites TextBox1 as well, with the same joint_data_org(0) value shown as
        ' the steering neutral.
        For i = 0 To 7
            ar_textbox(i).Text = joint_data_org(i)
        Next

        accel_notch = 0
        steering_notch = 0

        txtTurnCountL1.Text = Format(Values.turn_count_L1, "")
        txtTurnCountL2.Text = Format(Values.turn_count_L2, "")
        txtTurnCountR1.Text = Format(Values.turn_count_R1, "")
        txtTurnCountR2.Text = Format(Values.turn_count_R2, "")
        txtTurnDiameterL1.Text = Format(Values.turn_diameter_L1, "")
        txtTurnDiameterL2.Text = Format(Values.turn_diameter_L2, "")
        txtTurnDiameterR1.Text = Format(Values.turn_diameter_R1, "")
        txtTurnDiameterR2.Text = Format(Values.turn_diameter_R2, "")

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        For i As Integer = 0 To 7
            ' The guard keeps the result within servo_max: a value v moves up by 25 only when v ≤
            ' servo_max - 25. Buttons 5, 6 and 7 apply the same rule for a 25 step down and 250
            ' steps up and down against servo_min and servo_max.
            If ar_radiobutton(i).Checked And Val(ar_textbox(i).Text) <= servo_max - 25 Then
                ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) + 25, "")
            End If
        Next

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        For i As Integer = 0 To 7
            If ar_radiobutton(i).Checked And Val(ar_textbox(i).Text) >= servo_min + 25 Then
                ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) - 25, "")
            End If
        Next
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        For i As Integer = 0 To 7
            If ar_radiobutton(i).Checked And Val(ar_textbox(i).Text) <= servo_max - 250 Then
                ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) + 250, "")
            End If
        Next
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        For i As Integer = 0 To 7
            If ar_radiobutton(i).Checked And Val(ar_textbox(i).Text) >= servo_min + 250 Then
                ar_textbox(i).Text = Format(Val(ar_textbox(i).Text) - 250, "")
            End If
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim s As String = "1"
        SIO.switch_servo(s)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim s As String = "0"
        SIO.switch_servo(s)
    End Sub

    ''' <summary>
    ''' Sends all eight text box values. The count argument is TextBox14 when CheckBox1 is ticked
    ''' and 0 otherwise.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim cnt As Integer
        If CheckBox1.Checked Then
            cnt = Val(TextBox14.Text)
        Else
            cnt = 0
        End If
        For i As Integer = 0 To 7
            joint_data_new(i) = Val(ar_textbox(i).Text)
        Next
        SIO.move_servo(cnt, joint_data_new, joint_data_last)

    End Sub

    ''' <summary>
    ''' Restores only the text boxes; nothing reaches the servos until Button8 sends them.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        For i As Integer = 0 To 7
            ar_textbox(i).Text = joint_data_org(i)
        Next
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim rbuf(64) As Byte
        SIO.read_wheel(flg_running, dist_count1)
        txtEncorder.Text = dist_count1
        txtRunStatus.Text = flg_running

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim i4 As Double
        Dim rbuf(64) As Byte
        Dim s As String

        SIO.write_command("f"c)

        Try
            ' Polls for one reply byte and keeps the UI pumping. If the device never answers, the
            ' wait ends in a TimeoutException once the port's read timeout has passed.
            Do
                Application.DoEvents()
            Loop While SIO.waiting_for(1)
            frmMain.SerialPort1.Read(rbuf, 0, 1)
            ' The reply is an ASCII digit, and subtracting the code of "0" gives 0 to 7, each
            ' labelled with a compass direction. For example, byte "3" shows "3(E )"; any other
            ' value shows the number with no label.
            i4 = rbuf(0) - Asc("0")

            s = ""
            If (i4 = 0) Then s = "(W )"
            If (i4 = 1) Then s = "(NW)"
            If (i4 = 2) Then s = "(SE)"
            If (i4 = 3) Then s = "(E )"
            If (i4 = 4) Then s = "(SW)"
            If (i4 = 5) Then s = "(N )"
            If (i4 = 6) Then s = "(S )"
            If (i4 = 7) Then s = "(NE)"
            TextBox10.Text = i4
            TextBox10.Text = TextBox10.Text + s


        Catch ex As System.TimeoutException

        End Try

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Dim i4 As Double
        Dim rbuf(64) As Byte

        SIO.write_command("g"c)
        Try
            Do
                Application.DoEvents()
            Loop While SIO.waiting_for(1)
            frmMain.SerialPort1.Read(rbuf, 0, 1)
            ' Unlike Button11, the raw byte value is shown with no digit conversion, and a timeout
            ' leaves the box unchanged.
            i4 = rbuf(0)
            TextBox17.Text = i4

        Catch ex As System.TimeoutException
        End Try

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim i3 As Integer
        SIO.read_touch(i3)
        TextBox11.Text = i3

    End Sub


    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim d As Double
        SIO.get_sonic_dist(d)
        ' Shows the ultrasonic distance times 1000, truncated, so 0.4567 becomes 456.
        TextBox12.Text = Int(d * 1000)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        Dim i1, i2, i3 As Integer
        SIO.read_accel(i1, i2, i3)
        TextBox13.Text = i1
        TextBox15.Text = i2
        TextBox16.Text = i3

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim i1, i2 As Integer
        ' The timer passes its right-side field first and its left-side field second, so TextBox18
        ' gets the first value and TextBox19 the second.
        SIO.read_PSD(i2, i1)
        TextBox18.Text = i2
        TextBox19.Text = i1

    End Sub

    Private Sub btnGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGPS.Click
        Me.Visible = False
        frmGPSTest.Visible = True

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim fname As String = ""
        SIO.stop_moving()
        ' Converts the requested distance to encoder counts with the same per-count factor the
        ' tick uses for speed. For example, 1.0 gives Int(10.61) = 10.
        dist_count0 = Int(Val(txtDistance.Text) / 0.09424777960769379)

        If chkMotionlog.Checked Then
            utils1.get_unique_fname(fname, ".csv")
            ' File number 1 stays open across ticks until the tick that ends the run closes it.
            FileOpen(1, fname, OpenMode.Output)
            motion_log_open = True
        End If

        If chkTouchStart.Checked Then
            Dim tm As Integer
            Dim s As String
            Dim i3 As Integer
            s = "タッチセンサを触って" + txtTouchWait.Text + "秒たつとスタートします。"
            MsgBox(s, MsgBoxStyle.Information)

            ' Polls every 100 ms while read_touch reports 3, keeping the form responsive. The
            ' fixed wait after it blocks the UI thread; for example, "2" becomes 2000 ms.
            Do
                SIO.read_touch(i3)
                Threading.Thread.Sleep(100)
                Application.DoEvents()
            Loop While i3 = 3

            tm = Val(txtTouchWait.Text) * 1000
            Threading.Thread.Sleep(tm)
        End If


        Button16.BackColor = Color.YellowGreen
        ' Selections 1 to 5 pick the joint 1 value shown in TextBox2, and the value falls as the
        ' selection rises. Any other text leaves the box as it is, and nothing is sent here.
        If (comboSpeed.Text = "1") Then TextBox2.Text = 1845
        If (comboSpeed.Text = "2") Then TextBox2.Text = 1800
        If (comboSpeed.Text = "3") Then TextBox2.Text = 1750
        If (comboSpeed.Text = "4") Then TextBox2.Text = 1700
        If (comboSpeed.Text = "5") Then TextBox2.Text = 1650
        dist_limit = Val(comboDistlimit.Text)
        ' In a single-line If both statements after Then are conditional. Clamping also rewrites
        ' the combo text, which matters because the tick reads its limits from the combo text, not
        ' from dist_limit.
        If (dist_limit > 3) Then dist_limit = 3 : comboDistlimit.Text = "3.0"
        dist_limit_psd = Val(comboDistlimit_PSD.Text)
        If (dist_limit_psd > 800) Then dist_limit_psd = 800 : comboDistlimit_PSD.Text = "800"

        Dim ch As Integer = 0
        If chkTouchAbort.Checked Then ch = 1
        RoboIO_Move.go_foward(Val(txtDistance.Text), Val(comboSpeed.Text), ch)

        Timer_moving.Start()
        dist_count2 = 0
        ' Seeding the previous readings one above their limits means the first tick's maximum
        ' cannot fall below the limit, so a stop needs two low readings in a row.
        dist_sonic0 = Val(comboDistlimit.Text) + 1
        dist_PSD0_R = Val(comboDistlimit_PSD.Text) + 1
        dist_PSD0_L = Val(comboDistlimit_PSD.Text) + 1
        stpw.Reset()
        stpw.Start()

    End Sub

    Private Sub Timer_moving_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_moving.Tick
        Dim d As Double
        Dim d1, d2 As Integer
        Dim i3, i4, i5, i8, j As Integer
        Dim d3, d4 As Double
        Dim d5 As Integer
        Dim speed As Double

        ' Writes one CSV row per tick: three accelerometer values, the two PSD values, then the
        ' ultrasonic distance.
        If motion_log_open Then
            SIO.read_accel(i3, i4, i5)
            SIO.read_PSD(d2, d1)
            SIO.get_sonic_dist(d)
            PrintLine(1, i3, ",", i4, ",", i5, ",", d2, ",", d1, ",", d)
        End If

        SIO.read_wheel(flg_running, dist_count1)
        txtEncorder.Text = dist_count1
        txtRunStatus.Text = flg_running

        ' i8 is the count of encoder steps since the last sample; below 7, the tick skips both the
        ' speed update and the trim.
        i8 = dist_count1 - dist_count2
        If (i8 > 6) Then
            stpw_time0 = stpw.ElapsedMilliseconds
            dist_count2 = dist_count1
            stpw.Reset()
            stpw.Start()

            ' Counts times the per-count distance, over elapsed seconds, scaled by 3600/1000. For
            ' example, 10 counts in 500 ms give 0.9425 / 0.5 × 3.6 ≈ 6.8.
            speed = 0.09424777960769379 * i8 / (stpw_time0 / 1000) * 3600 / 1000
            lblSpeed.Text = Format(speed, "0.0")
            lblSpeed.Refresh()
            frmGPSTest.lblSpeed.Text = Format(speed, "0.0")
            frmGPSTest.lblSpeed.Refresh()
            ' d1 and d2 bound joint 1 to the open range from accel_newtral - 300 to accel_newtral
            ' - 25. d3 is the gain and d4 the target speed taken from the speed selection.
            d1 = accel_newtral - 25
            d2 = accel_newtral - 300
            d3 = 20.0
            d4 = Val(comboSpeed.Text)
            If (flg_running = 1 And (speed <> 0)) Then
                j = joint_data_last(1)
                ' Proportional trim: running too slow gives a negative step, lowering joint 1
                ' toward the values the speed table pairs with higher selections. For example,
                ' target 2 and measured 1.5 give -10, so 1800 becomes 1790. A result outside the
                ' range sends nothing.
                d5 = -(d4 - speed) * d3
                j = j + d5
                If (j > d2 And j < d1) Then
                    joint_data_new(1) = j
                    SIO.move_servo(joint_data_new, joint_data_last)
                End If
            End If
        End If

        If (comboDistlimit.Text <> "0") Then
            dist_sonic1 = dist_sonic0
            SIO.get_sonic_dist(dist_sonic0)
            TextBox12.Text = dist_sonic0
            ' The larger of this and the previous reading is tested, so one short reading alone
            ' never stops the run. With limit 0.5, readings 0.4 then 0.6 keep running, while 0.4
            ' then 0.3 set 9.
            If (dist_sonic0 > dist_sonic1) Then
                d = dist_sonic0
            Else
                d = dist_sonic1
            End If
            If (d < Val(comboDistlimit.Text)) Then
                flg_running = 9
            End If
        End If
        If (comboDistlimit_PSD.Text <> "0") Then
            dist_PSD1_L = dist_PSD0_L
            dist_PSD1_R = dist_PSD0_R
            SIO.read_PSD(dist_PSD0_R, dist_PSD0_L)
            If (dist_PSD0_L > dist_PSD1_L) Then
                i3 = dist_PSD0_L
            Else
                i3 = dist_PSD1_L
            End If
            If (dist_PSD0_R > dist_PSD1_R) Then
                i4 = dist_PSD0_R
            Else
                i4 = dist_PSD1_R
            End If

            ' Either side staying under the PSD limit on two ticks sets 8. This check runs after
            ' the ultrasonic one, so 8 replaces 9 when both trip.
            If (i3 < Val(comboDistlimit_PSD.Text) Or i4 < Val(comboDistlimit_PSD.Text)) Then
                flg_running = 8
            End If
        End If

        ' Any status other than 1 ends the run. Joint 1 is returned and sent on its own first,
        ' then joints 0 and 2 follow in one move with count 25.
        If (flg_running <> 1) Then
            Timer_moving.Stop()
            lblSpeed.Text = "0.0"
            frmGPSTest.lblSpeed.Text = "0.0"
            joint_data_new(1) = joint_data_org(1)
            SIO.move_servo(joint_data_new, joint_data_last)

            joint_data_new(0) = joint_data_org(0)
            joint_data_new(2) = joint_data_org(2)
            SIO.move_servo(25, joint_data_new, joint_data_last)

            ' Status 0 restores the original colours of all three run buttons; any other status
            ' marks the forward and turn buttons red.
            If (flg_running = 0) Then
                Button16.BackColor = Values.org_back_color
                Button17.BackColor = Values.org_back_color
                btnBack.BackColor = Values.org_back_color

            Else
                Button16.BackColor = Color.Red
                Button17.BackColor = Color.Red
            End If
            If (motion_log_open) Then
                FileClose(1)
                motion_log_open = False
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Checking resets steering to joint_data_org(0), sends it and locks the steering notch box at
    ''' 0; unchecking only unlocks the box.
    ''' </summary>
    Private Sub chkTrimRun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrimRun.CheckedChanged
        If (chkTrimRun.Checked) Then
            txtSteeringNotch.Text = "0"
            joint_data_new(0) = joint_data_org(0)
            TextBox1.Text = Format(joint_data_new(0), "")
            txtSteeringNotch.Enabled = False
            SIO.move_servo(joint_data_new, joint_data_last)
        Else
            txtSteeringNotch.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Same start sequence as Button16 but without the distance count or speed table. Direction and
    ''' speed go to turn0 as raw text, and ret_stat receives a status from it.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim tm As Integer
        Dim s As String
        Dim i3 As Integer
        Dim cnt As Integer
        Dim ret_stat As Integer
        Dim fname As String = ""

        SIO.stop_moving()

        If (chkMotionlog.Checked) Then
            utils1.get_unique_fname(fname, ".csv")
            FileOpen(1, fname, OpenMode.Output)
            motion_log_open = True
        End If

        If chkTouchStart.Checked Then
            s = "タッチセンサを触って" + txtTouchWait.Text + "秒たつとスタートします。"
            MsgBox(s, MsgBoxStyle.Information)

            Do
                SIO.read_touch(i3)
                Threading.Thread.Sleep(100)
                Application.DoEvents()
            Loop While i3 = 3

            tm = Val(txtTouchWait.Text) * 1000
            Threading.Thread.Sleep(tm)
        End If

        Button17.BackColor = Color.YellowGreen
        dist_limit = Val(comboDistlimit.Text)
        If (dist_limit > 3) Then dist_limit = 3 : comboDistlimit.Text = "3.0"
        dist_limit_psd = Val(comboDistlimit_PSD.Text)
        If (dist_limit_psd > 800) Then dist_limit_psd = 800 : comboDistlimit_PSD.Text = "800"

        cnt = 0
        If (chkTouchAbort.Checked) Then cnt = 1
        RoboIO_Move.turn0(txtTurnDir.Text, comboSpeed.Text, cnt, ret_stat, chkHighResolution.Checked)

        Timer_moving.Start()
        dist_count2 = 0
        dist_sonic0 = Val(comboDistlimit.Text) + 1
        dist_PSD0_R = Val(comboDistlimit_PSD.Text) + 1
        dist_PSD0_L = Val(comboDistlimit_PSD.Text) + 1
        stpw.Reset()
        stpw.Start()

    End Sub

    ''' <summary>
    ''' Shows the thermometer reading with one decimal.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Dim d1 As Double
        SIO.read_thrmo(d1)
        TextBox9.Text = Format(d1, "0.0")

    End Sub

    Private Sub btnSonicScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSonicScan.Click
        Me.Visible = False
        frmSonicScan.Visible = True
    End Sub

    ''' <summary>
    ''' Backward run: same start sequence as Button16, but back0 receives the distance and speed,
    ''' and the timer starts only after a 300 ms pause.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim fname As String = ""
        Dim s As String
        Dim i3 As Integer
        Dim tm As Integer

        SIO.stop_moving()
        dist_count0 = Int(Val(txtDistance.Text) / 0.09424777960769379)

        If (chkMotionlog.Checked) Then
            utils1.get_unique_fname(fname, ".csv")
            FileOpen(1, fname, OpenMode.Output)
            motion_log_open = True
        End If

        If (chkTouchStart.Checked) Then
            s = "タッチセンサを触って" + txtTouchWait.Text + "秒たつとスタートします。"
            MsgBox(s, MsgBoxStyle.Information)

            Do
                SIO.read_touch(i3)
                Threading.Thread.Sleep(100)
                Application.DoEvents()
            Loop While i3 = 3

            tm = Val(txtTouchWait.Text) * 1000
            Threading.Thread.Sleep(tm)
        End If

        btnBack.BackColor = Color.YellowGreen
        dist_limit = Val(comboDistlimit.Text)
        If (dist_limit > 3) Then dist_limit = 3 : comboDistlimit.Text = "3.0"
        dist_limit_psd = Val(comboDistlimit_PSD.Text)
        If (dist_limit_psd > 800) Then dist_limit_psd = 800 : comboDistlimit_PSD.Text = "800"

        Dim ch As Integer = 0
        If chkTouchAbort.Checked Then ch = 1
        RoboIO_Move.back0(Val(txtDistance.Text), Val(comboSpeed.Text), ch)

        Threading.Thread.Sleep(300)
        Timer_moving.Start()
        dist_count2 = 0
        stpw.Reset()
        stpw.Start()

    End Sub

    Private Sub btnRemocon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemocon.Click
        frmRemocon.Visible = True
    End Sub

End Class
