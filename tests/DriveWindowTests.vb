''' <summary>The remote-control and sonar scan windows against the controller stand-in.</summary>
Public Class DriveWindowTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from Reset() with the
    ''' remote-control window shown; the tests drive that window's key handler.
    ''' </summary>
    Public Sub New()
        Reset()
        Run(Sub() Forms.frmRemocon.Visible = True)
    End Sub

    ''' <summary>
    ''' Feeds one key to the remote-control key handler and returns the controller lines sent while
    ''' it ran; an empty list means the key sent nothing.
    ''' </summary>
    Private Shared Function Key(ByVal k As Keys) As List(Of String)
        Return Sent(Sub() Click(Forms.frmRemocon, "txtMoveChr_KeyDown", New KeyEventArgs(k)))
    End Function

    Private Shared Function Shown() As String
        Dim text As String = Nothing
        Run(Sub() text = Forms.frmRemocon.txtMoveChr.Text)
        Return text
    End Function

    <Fact>
    Public Sub Arrow_keys_drive_and_Enter_stops()
        ' Enter puts steering at 1755 and throttle at 1870. The keys below move from there, the
        ' throttle 25 per step and the steering 125.
        Assert.StartsWith("B,1755,1870,", Key(Keys.Enter).Single())
        Assert.Equal("停止", Shown())
        Assert.StartsWith("B,1755,1845,", Key(Keys.Up).Single())
        Assert.Equal("スピードアップ", Shown())
        Assert.StartsWith("B,1755,1870,", Key(Keys.Down).Single())
        Assert.Equal("スピードダウン", Shown())
        ' A second Down from 1870 jumps 300 to 2170, not 25.
        Assert.StartsWith("B,1755,2170,", Key(Keys.Down).Single())
        Assert.Equal("ブレーキ／後進", Shown())
        Assert.StartsWith("B,1755,1870,", Key(Keys.Up).Single())
        Assert.StartsWith("B,1880,1870,", Key(Keys.Left).Single())
        Assert.Equal("ハンドル左", Shown())
        Assert.StartsWith("B,1755,1870,", Key(Keys.Right).Single())
        Assert.Equal("ハンドル右", Shown())
        Run(Sub()
                Assert.Equal("0", Forms.frmJoint.txtSteeringNotch.Text)
                Assert.Equal("0", Forms.frmJoint.txtAccelNotch.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Steering_stops_at_its_limits_and_trim_moves_the_neutral()
        ' Five Left presses reach the end; a sixth sends no line and the box shows the max
        ' message.
        Key(Keys.Enter)
        For i As Integer = 1 To 5
            Key(Keys.Left)
        Next
        Assert.Empty(Key(Keys.Left))
        Assert.Equal("左Ｍａｘ", Shown())
        Key(Keys.Enter)
        Run(Sub()
                Forms.frmJoint.chkTrimRun.Checked = True
                Forms.frmJoint.txtTrimPtch.Text = "5"
            End Sub)
        ' With trim on and a trim step of 5, Right shifts the neutral itself from 1755 to 1750,
        ' and the line carries the new neutral.
        Assert.StartsWith("B,1750,", Key(Keys.Right).Single())
        Run(Sub()
                Assert.Equal("1750", Forms.frmJoint.txtSteeringNewtral.Text)
                Assert.Equal(1750, Values.joint_data_org(0))
                Forms.frmJoint.chkTrimRun.Checked = False
            End Sub)
        ' With trim off again, Left steps 125 from the new neutral: 1750 + 125 = 1875.
        Assert.StartsWith("B,1875,", Key(Keys.Left).Single())
        Run(Sub()
                ' Puts the neutral back to 1755, the value the other tests expect.
                Values.joint_data_org(0) = 1755
                Forms.frmJoint.steering_newtral = 1755
            End Sub)
        Key(Keys.Enter)
    End Sub

    <Fact>
    Public Sub Sonar_scan_sweeps_and_reports_each_reading()
        Readings("sonar,2940")
        Dim lines As List(Of String) = Sent(Sub()
                                                Forms.frmSonicScan.Visible = True
                                                Click(Forms.frmSonicScan, "Button2_Click")
                                            End Sub)
        ' Field 3 of a B line is the third servo value, the sonar head.
        Dim heads As List(Of String) = lines.Where(Function(l) l.StartsWith("B,")).Select(Function(l) l.Split(","c)(3)).ToList()
        ' The head sweeps from -70° (116) to +70°, then returns to the centre (1555).
        Assert.Contains("116", heads)
        Assert.Contains(CStr(Forms.frmSonicScan.angle2servo(70, -45, 630, 0, 1555, 45, 2505)), heads)
        Assert.Equal("1555", heads.Last())
        ' There is one "d" sonar read per head position, 15 in all, numbered 0 to 14 in the
        ' messages. The reading is the same each time, so the minimum and maximum are equal.
        Assert.Equal(15, lines.Where(Function(l) l = "d").Count())
        Run(Sub()
                Dim text As String = Forms.frmSonicScan.txtMessages.Text
                Assert.Contains("最小距離(mm)　　：254", text)
                Assert.Contains("最大距離(mm)　　：254", text)
                Assert.Contains(" 14:   254", text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Angle_to_servo_uses_each_side_slope()
        Run(Sub()
                Dim f As frmSonicScan = Forms.frmSonicScan
                ' angle2servo interpolates between (-45, 630), (0, 1555) and (45, 2505), using
                ' each side's own slope. So -22.5 gives 1555 - 925/2 = 1092.5, shown as 1092, and
                ' 22.5 gives 1555 + 950/2 = 2030.
                Assert.Equal(1092, f.angle2servo(-22.5, -45, 630, 0, 1555, 45, 2505))
                Assert.Equal(1555, f.angle2servo(0, -45, 630, 0, 1555, 45, 2505))
                Assert.Equal(2030, f.angle2servo(22.5, -45, 630, 0, 1555, 45, 2505))
            End Sub)
    End Sub
End Class
