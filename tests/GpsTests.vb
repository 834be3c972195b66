''' <summary>The GPS window against the GPS unit, TDS01V and controller stand-ins.</summary>
Public Class GpsTests
    Private Const last_gga As String = "$GPGGA,062539.000,3541.5690,N,13935.7660,E,1,08,1.0,10.0,M,34.1,M,,*48"

    Public Sub New()
        Reset()
        Run(Sub() Forms.frmGPSTest.Visible = True)
    End Sub

    ''' <summary>
    ''' Starts continuous reading with the compass on or off, then waits, up to 10, for the first
    ''' GPS line to arrive.
    ''' </summary>
    Private Shared Sub StartReading(ByVal compass As Boolean)
        Dim g As frmGPSTest = Forms.frmGPSTest
        g.chkCompass.Checked = compass
        Click(g, "Button3_Click")
        Assert.True(WaitFor(Function() g.lastGPSdata <> "", 10))
    End Sub

    ''' <summary>
    ''' Stops reading and waits for the background reader to finish, so its ports are closed before
    ''' anything is checked.
    ''' </summary>
    Private Shared Sub StopReading()
        Dim g As frmGPSTest = Forms.frmGPSTest
        Click(g, "Button5_Click")
        Assert.True(WaitFor(Function() Not g.bakGPS_read.IsBusy, 10))
    End Sub

    ''' <summary>Whether this process still holds open the pty that the port name links to.</summary>
    Private Shared Function HeldOpen(ByVal port As String) As Boolean
        ' The first output line is where the port name resolves; the rest are the targets of this
        ' process's open descriptors. A match therefore means this process still has the port
        ' open.
        Dim shell As New ProcessStartInfo("sh", "-c 'readlink -f " & Path.Combine(Work, port) & "; readlink /proc/" & Process.GetCurrentProcess().Id & "/fd/*'") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim lines() As String = Process.Start(shell).StandardOutput.ReadToEnd().Split(ChrW(10))
        Return lines.Skip(1).Contains(lines(0))
    End Function

    <Fact>
    Public Sub Continuous_reading_logs_the_lines_and_the_compass()
        File.WriteAllLines(Path.Combine(Work, "angles.txt"), {"heading,90.0", "pitch,-5.0", "roll,-12.3"})
        ' Started again after a stop, it opens both ports again and logs to a new file. A control
        ' touched from the reader's thread throws, as under a debugger, and would skip the closing.
        Control.CheckForIllegalCrossThreadCalls = True
        For started As Integer = 1 To 2
            Run(Sub()
                    StartReading(True)
                    Click(Forms.frmGPSTest, "Button1_Click")
                    Assert.Equal(last_gga, Forms.frmGPSTest.txtN_deg.Text)
                    StopReading()
                End Sub)
            ' This is checked on each pass, so the second start also has to close both ports.
            Assert.False(HeldOpen("COM16") OrElse HeldOpen("COM17"))
            Dim log As String() = File.ReadAllLines(Newest("_path.txt"))
            Assert.Contains(last_gga, log)
            Assert.Contains("$MG1,0384FFCEFF85", log)
            Assert.Contains("$MG2, 90,-5,-12.3", log)
        Next
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    <Fact>
    Public Sub Reading_goes_on_without_the_compass_when_its_port_fails_to_open()
        Dim link As String = Path.Combine(Work, "COM17")
        ' Taking the COM17 link away makes the compass port fail to open.
        File.Move(link, link & ".away")
        Messages.Clear()
        Try
            Run(Sub()
                    StartReading(True)
                    ' The reader must still be running after 3, so reading goes on with the GPS
                    ' alone.
                    Assert.False(WaitFor(Function() Not Forms.frmGPSTest.bakGPS_read.IsBusy, 3))
                    StopReading()
                End Sub)
        Finally
            ' Put back even when an assertion fails, so later tests find the port.
            File.Move(link & ".away", link)
        End Try
        Assert.Contains("エラー！シリアルポートＣｈ３のオープンに失敗しました。", Messages)
        ' No $MG line means no compass data was logged.
        Assert.DoesNotContain(File.ReadAllLines(Newest("_path.txt")), Function(l) l.StartsWith("$MG"))
    End Sub

    ''' <summary>Also with an obstacle: a PSD limit of 200 in the move window and the right PSD at
    ''' 133 mm (raw 100) stop the first leg with status 8, avoid2 backs off and turns (touch abort
    ''' on), the obstacle is taken away, and homing goes on to its turn toward the waypoint.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Homing_passes_a_waypoint_then_drives_and_turns_toward_the_next_until_stopped(ByVal obstacle As Boolean)
        File.WriteAllLines(Path.Combine(Work, "homing_path.txt"), {
            "$GPGGA,000000,3541.5690,N,13935.7660,E,1,08,1.0,10.0,M,34.1,M,,*48",
            "$GPGGA,000001,3541.5708,N,13935.7660,E,1,08,1.0,10.0,M,34.1,M,,*48"})
        If obstacle Then Readings("psd_right,100")
        Dim lines As List(Of String) = Sent(Sub()
                                                Dim g As frmGPSTest = Forms.frmGPSTest
                                                g.txtPathFilename.Text = Path.Combine(Work, "homing_path.txt")
                                                g.txtGoal_area.Text = "1"
                                                g.txtDistUnit.Text = "0.5"
                                                g.ComboBox1.Text = "4"
                                                g.chkTouchStart.Checked = False
                                                g.chkTouchAbort.Checked = False
                                                g.txtNavilog.Clear()
                                                ' A PSD limit of 200 is set only when an obstacle is
                                                ' wanted; 0 turns the check off.
                                                Forms.frmJoint.comboDistlimit_PSD.Text = If(obstacle, "200", "0")
                                                StartReading(False)
                                                ' The obstacle goes once the leg stopped on it; the run stops at the turn.
                                                Dim watch As New System.Windows.Forms.Timer With {.Interval = 100}
                                                Dim gone As Boolean = False
                                                AddHandler watch.Tick, Sub()
                                                                           If Not gone AndAlso g.txtNavilog.Text.Contains("ステータス： 8") Then Readings() : gone = True
                                                                           If g.txtNavilog.Text.Contains("旋回中") Then watch.Stop() : Click(g, "btnNaviSave_Click") : Click(g, "Button5_Click")
                                                                       End Sub
                                                watch.Start()
                                                Click(g, "Button2_Click")
                                                ' Restores the PSD limit for later tests.
                                                Forms.frmJoint.comboDistlimit_PSD.Text = "0"
                                                Assert.True(WaitFor(Function() Not g.bakGPS_read.IsBusy, 10))
                                            End Sub)
        Dim navilog As String = Nothing
        Run(Sub() navilog = Forms.frmGPSTest.txtNavilog.Text)
        ' The log is saved while homing holds the path file open.
        Assert.Contains("旋回中（角度：90°）", File.ReadAllText(Newest("_GPS_Navilog.txt")))
        Assert.Contains("目的地に到着", navilog)
        Assert.Contains("ループ初回例外処理", navilog)
        Assert.Contains("旋回中（角度：90°）", navilog)
        Assert.Contains("ホーミングはアボートされました。", navilog)
        ' The first leg goes straight with target 5 at throttle 1770; the turn steers 2380 with
        ' target 25.
        Assert.Contains("1,0,5,1755,1770", lines)
        Assert.Contains("1,0,25,2380,1770", lines)
        Assert.Equal(obstacle, navilog.Contains("障害物　検出停止ステータス： 8"))
        Assert.Equal(obstacle, navilog.Contains("障害物"))
        ' Only the obstacle run sends the avoid2 turn, with touch abort on and target 12.
        Assert.Equal(obstacle, lines.Contains("1,1,12,2380,1770"))
    End Sub

    <Fact>
    Public Sub Homing_refuses_to_start_without_continuous_reading()
        Messages.Clear()
        ' Without continuous reading, homing only shows a message.
        Run(Sub() Click(Forms.frmGPSTest, "Button2_Click"))
        Assert.Contains("ＧＰＳデータの連続取り込みをＯＮにしてから実行してください。", Messages)
    End Sub

    <Fact>
    Public Sub Navigation_log_is_saved_and_cleared()
        Run(Sub()
                Dim g As frmGPSTest = Forms.frmGPSTest
                g.txtNavilog.Text = "ナビ" & vbCrLf
                ' Saving writes the log box to a new file ending in _GPS_Navilog.txt and puts its
                ' name in the path box.
                Click(g, "btnNaviSave_Click")
                Assert.EndsWith("_GPS_Navilog.txt", g.txtPathFilename.Text)
                Assert.Equal("ナビ" & vbCrLf, File.ReadAllText(g.txtPathFilename.Text))
                Click(g, "btnNaviClear_Click")
                Assert.Equal("", g.txtNavilog.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Offset_from_origine_then_shift_the_path()
        ' The origin lies 0.0018 minutes of latitude south of the position set below, so the
        ' offset is about 3.338 m and its direction comes out as π/2.
        File.WriteAllLines(Path.Combine(Work, ".\origine.txt"), {"$GPGGA,000000,3541.5680,N,13935.7650,E,1,08,1.0,10.0,M,34.1,M,,*48"})
        File.WriteAllLines(Path.Combine(Work, ".\path_org.txt"), {
            "$GPGGA,000000,3541.5680,N,13935.7650,E,1,08,1.0,10.0,M,34.1,M,,*48",
            "$GPRMC,000000,A,3541.5680,N,13935.7650,E,0.12,324.23,181110,,*1C",
            "$GPGGA,000001,3542.0000,N,13936.0000,E,1,08,1.0,10.0,M,34.1,M,,*48",
            "$GPGGA,000002,0541.5700,N,00835.1234,E,1,08,1.0,10.0,M,34.1,M,,*48"})
        Messages.Clear()
        Run(Sub()
                Dim g As frmGPSTest = Forms.frmGPSTest
                g.txtN_deg.Text = "$GPGGA,000000,3541.5698,N,13935.7650,E,1,08,1.0,10.0,M,34.1,M,,*48"
                Click(g, "btnGetOffset_Click")
                Assert.Equal(3.338, Val(g.txtOffsetDist.Text), 3)
                Assert.Equal(Math.PI / 2, Val(g.txtOffsetDir.Text), 6)
                Click(g, "btnOffsetPath_Click")
            End Sub)
        Assert.Contains("処理終了。（.\path_org.txt→.\path.txt）", Messages)
        ' Shifting the path adds 0.0018 to each $GPGGA latitude and keeps the longitude. It drops
        ' the $GPRMC line and writes time 230436, 10 satellites and altitude 0.0 into every line.
        Assert.Equal({"$GPGGA,230436,3541.5698,N,13935.7650,E,1,10,1.0,0.0,M,34.1,M,,*48",
                      "$GPGGA,230436,3542.0018,N,13936.0000,E,1,10,1.0,0.0,M,34.1,M,,*48",
                      "$GPGGA,230436,0541.5718,N,00835.1234,E,1,10,1.0,0.0,M,34.1,M,,*48"},
                     File.ReadAllLines(Path.Combine(Work, ".\path.txt")))
    End Sub

    <Fact>
    Public Sub Path_file_is_picked_in_the_dialog()
        Run(Sub()
                Dim g As frmGPSTest = Forms.frmGPSTest
                ' Dialog_input gives the name the file dialog returns, so the click fills the path
                ' box without a user.
                Dialog_input = Path.Combine(Work, "gps.txt")
                Click(g, "Button6_Click")
                Assert.Equal(Path.Combine(Work, "gps.txt"), g.txtPathFilename.Text)
            End Sub)
    End Sub
End Class
