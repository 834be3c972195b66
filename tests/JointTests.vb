Imports System.Drawing

''' <summary>The move window (frmJoint) against the controller stand-in.</summary>
Public Class JointTests

    ''' <summary>
    ''' Each test starts with touch start and abort off, no motion log, no sonar or PSD limit, speed
    ''' 2 and distance 1.0, so a run starts at once and goes its full count.
    ''' </summary>
    Public Sub New()
        Reset()
        Run(Sub()
                Dim f As frmJoint = Forms.frmJoint
                f.Visible = True
                f.chkTouchStart.Checked = False
                f.chkTouchAbort.Checked = False
                f.chkMotionlog.Checked = False
                f.comboDistlimit.Text = "0"
                f.comboDistlimit_PSD.Text = "0"
                f.comboSpeed.Text = "2"
                f.txtDistance.Text = "1.0"
            End Sub)
    End Sub

    ''' <summary>Runs the handler and keeps the window going until the run's timer stops.</summary>
    Private Shared Function RunDrive(ByVal handler As String) As List(Of String)
        ' Timer_moving drives a run, so the run is over when the timer stops; the wait allows up
        ' to 30.
        Return Sent(Sub()
                        Click(Forms.frmJoint, handler)
                        Assert.True(WaitFor(Function() Not Forms.frmJoint.Timer_moving.Enabled, 30))
                    End Sub)
    End Function

    <Fact>
    Public Sub Servo_steps_stay_within_the_limits_and_reset_to_neutral()
        Run(Sub()
                Dim f As frmJoint = Forms.frmJoint
                ' RadioButton2 points the step buttons at servo 2's box: Button4 adds 25, Button7
                ' subtracts 250, Button6 adds 250 and Button5 subtracts 25.
                f.RadioButton2.Checked = True
                f.TextBox2.Text = "1870"
                Click(f, "Button4_Click") : Assert.Equal("1895", f.TextBox2.Text)
                Click(f, "Button7_Click") : Assert.Equal("1645", f.TextBox2.Text)
                Click(f, "Button6_Click") : Assert.Equal("1895", f.TextBox2.Text)
                Click(f, "Button5_Click") : Assert.Equal("1870", f.TextBox2.Text)
                ' A step that would pass servo_max or servo_min leaves the value unchanged.
                f.TextBox2.Text = CStr(Values.servo_max - 10)
                Click(f, "Button4_Click") : Assert.Equal(CStr(Values.servo_max - 10), f.TextBox2.Text)
                f.TextBox2.Text = CStr(Values.servo_min + 10)
                Click(f, "Button5_Click") : Assert.Equal(CStr(Values.servo_min + 10), f.TextBox2.Text)
                ' Button9 resets to neutral: 1870 in this box and 1755 in TextBox1.
                Click(f, "Button9_Click") : Assert.Equal("1870", f.TextBox2.Text)
                Assert.Equal("1755", f.TextBox1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Send_goes_straight_or_through_interpolation_points()
        Run(Sub() Click(Forms.frmJoint, "Button9_Click"))
        Dim direct As List(Of String) = Sent(Sub()
                                                 ' Without interpolation, one B line carries all
                                                 ' eight servo values.
                                                 Forms.frmJoint.CheckBox1.Checked = False
                                                 Forms.frmJoint.TextBox1.Text = "1855"
                                                 Click(Forms.frmJoint, "Button8_Click")
                                             End Sub)
        Assert.Equal({"B,1855,1870,1555,1720,1720,1720,1720,1720"}, direct)
        Dim frames As List(Of String) = Sent(Sub()
                                                 Forms.frmJoint.CheckBox1.Checked = True
                                                 ' With interpolation and 4 frames the servo moves
                                                 ' 1855, 1880, 1930, 1955. The first frame is the
                                                 ' current value and the last is the target; the
                                                 ' middle steps are not equal.
                                                 Forms.frmJoint.TextBox14.Text = "4"
                                                 Forms.frmJoint.TextBox1.Text = "1955"
                                                 Click(Forms.frmJoint, "Button8_Click")
                                             End Sub)
        Assert.Equal({"1855", "1880", "1930", "1955"}, frames.Select(Function(l) l.Split(","c)(1)))
        Assert.All(frames, Sub(l) Assert.EndsWith(",1870,1555,1720,1720,1720,1720,1720", l))
    End Sub

    <Fact>
    Public Sub A_servo_value_past_the_limit_sends_nothing()
        Messages.Clear()
        Dim lines As List(Of String) = Sent(Sub()
                                                Forms.frmJoint.CheckBox1.Checked = False
                                                ' A servo 2 value one past servo_max blocks the
                                                ' whole send, and the message names that servo. The
                                                ' box is set back so later tests send normally.
                                                Forms.frmJoint.TextBox3.Text = CStr(Values.servo_max + 1)
                                                Click(Forms.frmJoint, "Button8_Click")
                                                Forms.frmJoint.TextBox3.Text = "1555"
                                            End Sub)
        Assert.Empty(lines)
        Assert.Contains(Messages, Function(m) m.StartsWith("2番サーボの出力値が制限範囲"))
    End Sub

    <Fact>
    Public Sub Servo_power_on_and_off()
        ' Each button sends K with one character: 1 for on, 0 for off.
        Assert.Equal({"K,1"}, Sent(Sub() Click(Forms.frmJoint, "Button2_Click")))
        Assert.Equal({"K,0"}, Sent(Sub() Click(Forms.frmJoint, "Button3_Click")))
    End Sub

    <Fact>
    Public Sub Read_buttons_show_the_sensor_values()
        ' The form converts these raw readings: direction 5 to "5(N )", sonar 2940 to 254, PSD 60
        ' and 30 to 216 and 498, and thermistor 256 to 25.0.
        Readings("direction,5", "raw,100", "touch,3", "sonar,2940", "accel_x,512", "accel_y,500", "accel_z,700", "psd_right,60", "psd_left,30", "thermistor,256")
        Run(Sub()
                Dim f As frmJoint = Forms.frmJoint
                Click(f, "Button10_Click") : Assert.Equal("0", f.txtRunStatus.Text)
                Click(f, "Button11_Click") : Assert.Equal("5(N )", f.TextBox10.Text)
                Click(f, "Button19_Click") : Assert.Equal("100", f.TextBox17.Text)
                Click(f, "Button12_Click") : Assert.Equal("3", f.TextBox11.Text)
                Click(f, "Button13_Click") : Assert.Equal("254", f.TextBox12.Text)
                Click(f, "Button14_Click")
                Assert.Equal({"512", "500", "700"}, {f.TextBox13.Text, f.TextBox15.Text, f.TextBox16.Text})
                Click(f, "Button15_Click")
                Assert.Equal({"216", "498"}, {f.TextBox18.Text, f.TextBox19.Text})
                Click(f, "Button18_Click") : Assert.Equal("25.0", f.TextBox9.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Forward_run_goes_the_distance_with_speed_control()
        Dim lines As List(Of String) = RunDrive("Button16_Click")
        ' Distance 1.0 becomes a target of 11 counts at throttle 1820, with steering at neutral
        ' and touch abort off. The poll then reports the run stopped at count 11.
        Assert.Contains("1,0,11,1755,1820", lines)
        Assert.Contains("6,0,11", lines)
        ' After 7 counts the timer measures the speed and corrects the throttle toward 2 km/h.
        Assert.Contains(lines, Function(l) l.StartsWith("B,1755,18") AndAlso Not l.StartsWith("B,1755,1820"))
        Run(Sub()
                Assert.Equal(Values.org_back_color, Forms.frmJoint.Button16.BackColor)
                ' After a normal finish the button returns to its original colour, and the count
                ' stays shown.
                Assert.Equal("11", Forms.frmJoint.txtEncorder.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Turn_runs_the_calibrated_count()
        Run(Sub()
                Forms.frmJoint.txtTurnDir.Text = "1.0"
                Forms.frmJoint.chkHighResolution.Checked = False
            End Sub)
        Dim lines As List(Of String) = RunDrive("Button17_Click")
        ' 1 rad of a 100-count circle is 15 counts; right turn steers neutral + 625, head to 35°.
        Assert.Contains("1,0,15,2380,1820", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("B,2380,1870,2293,"))
    End Sub

    <Fact>
    Public Sub Back_run_nudges_then_reverses()
        Dim lines As List(Of String) = RunDrive("btnBack_Click")
        ' The back run first sends a short 8-count reverse, stops it right away with 0, then sends
        ' the 11-count reverse run.
        Dim nudge As Integer = lines.IndexOf("1,0,8,1755,2170")
        Assert.True(nudge >= 0)
        Assert.Equal("0", lines(nudge + 1))
        Assert.Equal("1,0,11,1755,2170", lines(nudge + 2))
        Run(Sub() Assert.Equal(Values.org_back_color, Forms.frmJoint.btnBack.BackColor))
    End Sub

    <Fact>
    Public Sub Touch_start_waits_for_the_touch_and_touch_abort_is_sent()
        Readings("touch,1")
        Messages.Clear()
        Run(Sub()
                Forms.frmJoint.chkTouchStart.Checked = True
                Forms.frmJoint.chkTouchAbort.Checked = True
                Forms.frmJoint.txtTouchWait.Text = "0"
            End Sub)
        Dim lines As List(Of String) = RunDrive("Button16_Click")
        Assert.Contains("タッチセンサを触って0秒たつとスタートします。", Messages)
        ' The touch read J comes before the run command, and touch abort is sent as 1.
        Assert.True(lines.IndexOf("J") < lines.IndexOf("1,1,11,1755,1820"))
    End Sub

    <Fact>
    Public Sub Motion_log_writes_the_sensors_each_tick()
        Run(Sub() Forms.frmJoint.chkMotionlog.Checked = True)
        RunDrive("Button16_Click")
        ' The newest .csv is this run's motion log.
        Dim rows As String() = File.ReadAllLines(Newest(".csv"))
        Assert.NotEmpty(rows)
        ' Every row holds accel x, y and z, the two PSD values and the sonar distance, 0.254.
        ' These are the same figures the read buttons show.
        Assert.All(rows, Sub(r) Assert.Equal({"512", "500", "700", "216", "498", "0.254"}, r.Split(","c).Select(Function(c) c.Trim())))
    End Sub

    <Fact>
    Public Sub Sonar_and_PSD_limits_stop_the_run_in_red()
        ' The sonar reads 0.254 here, under the 0.3 limit, so the run is stopped with 0 and the
        ' button turns red.
        Run(Sub() Forms.frmJoint.comboDistlimit.Text = "0.3")
        Assert.Contains("0", RunDrive("Button16_Click"))
        Run(Sub()
                Assert.Equal(Color.Red, Forms.frmJoint.Button16.BackColor)
                Forms.frmJoint.comboDistlimit.Text = "0"
                ' The right PSD at 216 is under 300, so the run never reaches count 11.
                Forms.frmJoint.comboDistlimit_PSD.Text = "300"
            End Sub)
        Dim lines As List(Of String) = RunDrive("Button16_Click")
        Assert.DoesNotContain("6,0,11", lines)
        Run(Sub() Assert.Equal(Color.Red, Forms.frmJoint.Button16.BackColor))
        Run(Sub() Forms.frmJoint.comboDistlimit_PSD.Text = "0")
        ' With both limits off, the next normal run gives the button its original colour back.
        RunDrive("Button16_Click")
        Run(Sub() Assert.Equal(Values.org_back_color, Forms.frmJoint.Button16.BackColor))
    End Sub

    <Fact>
    Public Sub Trim_run_centres_the_steering_and_locks_the_notch()
        Dim lines As List(Of String) = Sent(Sub()
                                                ' Turning trim on with servo 1 at 1880 sends it back
                                                ' to 1755, zeroes the steering notch and locks its
                                                ' box until trim goes off.
                                                Forms.frmJoint.chkTrimRun.Checked = False
                                                Values.joint_data_new(0) = 1880
                                                Forms.frmJoint.chkTrimRun.Checked = True
                                            End Sub)
        Assert.Equal("B,1755", String.Join(",", lines.Last().Split(","c).Take(2)))
        Run(Sub()
                Assert.Equal("0", Forms.frmJoint.txtSteeringNotch.Text)
                Assert.False(Forms.frmJoint.txtSteeringNotch.Enabled)
                Forms.frmJoint.chkTrimRun.Checked = False
                Assert.True(Forms.frmJoint.txtSteeringNotch.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Return_keeps_the_turn_calibration()
        Run(Sub()
                Forms.frmJoint.txtTurnCountL1.Text = "120"
                ' Returning saves the turn count into turn_count_L1, hides this window and shows
                ' the main one; the second click puts 100 back.
                Click(Forms.frmJoint, "Button1_Click")
                Assert.Equal(120.0, Values.turn_count_L1)
                Assert.False(Forms.frmJoint.Visible)
                Assert.True(Forms.frmMain.Visible)
                Forms.frmJoint.Visible = True
                Forms.frmJoint.txtTurnCountL1.Text = "100"
                Click(Forms.frmJoint, "Button1_Click")
            End Sub)
    End Sub

    <Fact>
    Public Sub Opens_the_GPS_sonar_scan_and_remote_control_windows()
        ' The GPS and sonar windows replace frmJoint while open and bring it back on close. For
        ' the remote-control window, the test only checks that it shows and hides.
        Run(Sub()
                Click(Forms.frmJoint, "btnGPS_Click")
                Assert.True(Forms.frmGPSTest.Visible) : Assert.False(Forms.frmJoint.Visible)
                Click(Forms.frmGPSTest, "btnClose_Click")
                Assert.True(Forms.frmJoint.Visible) : Assert.False(Forms.frmGPSTest.Visible)
                Click(Forms.frmJoint, "btnSonicScan_Click")
                Assert.True(Forms.frmSonicScan.Visible) : Assert.False(Forms.frmJoint.Visible)
                Click(Forms.frmSonicScan, "Button1_Click")
                Assert.True(Forms.frmJoint.Visible) : Assert.False(Forms.frmSonicScan.Visible)
                Click(Forms.frmJoint, "btnRemocon_Click")
                Assert.True(Forms.frmRemocon.Visible)
                Click(Forms.frmRemocon, "Button1_Click")
                Assert.False(Forms.frmRemocon.Visible)
            End Sub)
    End Sub
End Class
