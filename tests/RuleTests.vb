''' <summary>The public calls no window reaches, and the rules the jobs rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub Image_buffers_copy_and_the_image_saves_and_loads()
        Dim img As New Img_Raw
        Dim handle As New Img_Handle
        ' Values i Mod 251 change from byte to byte and do not repeat on a power-of-two boundary,
        ' so an offset copy would show up.
        For i As Integer = 0 To 16400
            img.org(i) = CByte(i Mod 251)
        Next
        handle.store_buff(1, 2, img)
        ' store_buff copies up to index 16384: org(16385) holds 16385 Mod 251 = 70, yet buff(1, 2,
        ' 16385) stays 0.
        Assert.Equal(img.org(16384), img.buff(1, 2, 16384))
        Assert.Equal(CByte(0), img.buff(1, 2, 16385))
        handle.copy_buff(1, 2, 3, img)
        Array.Clear(img.org, 0, img.org.Length)
        ' org is cleared before the restore, so 16384 Mod 251 = 69 can only come from slot 3,
        ' which copy_buff filled from slot 2.
        handle.restore_buff(1, 3, img)
        Assert.Equal(CByte(16384 Mod 251), img.org(16384))
        Dim saved As String = Path.Combine(Work, "image.dat")
        ' The image is saved, org is cleared and the image is loaded back, then every index from 0
        ' to 16384 is checked.
        handle.save(saved, img)
        Array.Clear(img.org, 0, img.org.Length)
        handle.load(saved, img)
        For i As Integer = 0 To 16384
            Assert.Equal(CByte(i Mod 251), img.org(i))
        Next
    End Sub

    <Fact>
    Public Sub At_sentences_are_read_from_the_GPS_port_and_parsed()
        ' The sentence is padded with zeros to 57 characters; its "3541568N" and "13935765E" are
        ' expected to give 35° 41.568' and 139° 35.765'.
        Dim sentence As String = ("@GPSDATA123456" & "3541568N13935765E").PadRight(57, "0"c)
        File.WriteAllLines(Path.Combine(Work, "at.txt"), Enumerable.Repeat({sentence, "$GPGGA,0,3541.5680,N,13935.7650,E"}, 30).SelectMany(Function(l) l))
        ' PortStandIn links COM18 to a pty whose far end sends at.txt, and keeps the pty open
        ' while the program opens and closes it.
        Using gps As New PortStandIn("COM18", "gps " & Path.Combine(Work, "at.txt"))
            Run(Sub()
                    Dim data As String = ""
                    Dim position As RoboIO_GPS.position
                    ' read_GPS0 opens the port named in comboComID2, which goes back to COM16
                    ' afterwards for the other tests.
                    Forms.frmMain.comboComID2.Text = "COM18"
                    RoboIO_GPS.read_GPS0(data)
                    Forms.frmMain.comboComID2.Text = "COM16"
                    Assert.Equal(sentence, data)
                    RoboIO_GPS.get_latitude_longitude(data, position)
                    Assert.Equal({35.0, 41.568, 139.0, 35.765}, {position.N_deg, position.N_min, position.E_deg, position.E_min})
                End Sub)
        End Using
        ' A silent receiver: the wait ends after 10 s with nothing read, before the late sentences.
        Dim link As String = Path.Combine(Work, "COM20")
        ' Nothing arrives for 13 seconds, longer than the 10-second wait, so the read has to time
        ' out.
        Dim silent As Process = Process.Start("socat", "pty,raw,echo=0,link=" & link & " ""SYSTEM:sleep 13; cat " & Path.Combine(Work, "at.txt") & """")
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(link), 5000))
        Run(Sub()
                ' data starts as "old", so the empty result shows that the timeout clears it.
                Dim data As String = "old"
                Forms.frmMain.comboComID2.Text = "COM20"
                RoboIO_GPS.read_GPS0(data)
                Forms.frmMain.comboComID2.Text = "COM16"
                Assert.Equal("", data)
                Assert.False(Forms.frmMain.SerialPort2.IsOpen)
            End Sub)
        silent.Kill()
    End Sub

    <Fact>
    Public Sub NMEA_positions_are_parsed_and_short_lines_leave_them()
        Dim position As RoboIO_GPS.position
        ' The latitude and longitude fields are split as degrees and minutes: 3541.568 gives 35
        ' and 41.568.
        RoboIO_GPS.get_latitude_longitude_NMEA("$GPGGA,062538.000,3541.568,N,13935.765,E,1,08", position)
        Assert.Equal({35.0, 41.568, 139.0, 35.765}, {position.N_deg, position.N_min, position.E_deg, position.E_min})
        ' Neither a line that ends before the E field nor one with an empty field changes
        ' position, so N_deg stays 35 and not 36.
        RoboIO_GPS.get_latitude_longitude_NMEA("$GPGGA,062538.000,3600.000,N,", position)
        RoboIO_GPS.get_latitude_longitude_NMEA("$GPGGA,062538.000,3600.000,N,,E", position)
        Assert.Equal(35.0, position.N_deg)
        Dim n, e As String
        ' 35.5° is 35° and 0.5 × 60 = 30 minutes, giving "3530.0000"; 139.25° gives 139° and 15
        ' minutes.
        utils1.WGS2NMEA("35.5", "139.25", n, e)
        Assert.Equal({"3530.0000", "13915.0000"}, {n, e})
        ' Minutes below 10 keep their leading zero.
        utils1.WGS2NMEA("35.0116", "135.7681", n, e)
        ' 0.0116 × 60 = 0.696 minutes becomes "00.6960", and 0.7681 × 60 = 46.086 gives
        ' "13546.0860".
        Assert.Equal({"3500.6960", "13546.0860"}, {n, e})
    End Sub

    <Fact>
    Public Sub Offsets_and_differences_agree()
        Dim p(2) As RoboIO_GPS.position
        p(0).N_deg = 35 : p(0).N_min = 41.568 : p(0).E_deg = 139 : p(0).E_min = 35.765
        p(1) = p(0) : p(2) = p(0)
        ' The two offsets form 30-40-50 right triangles around p(0), so the expected distances are
        ' whole metres and the direction is Atan2(40, 30).
        utils1.offset_position(-30, 0, p(1))
        utils1.offset_position(30, 40, p(2))
        Dim distance, direction As Double
        utils1.get_diffrence(p, distance, direction, 1)
        Assert.Equal(50.0, distance, 3)
        Assert.Equal(Math.Atan2(40, 30), direction, 6)
        utils1.get_diffrence(p, distance, direction, 0)
        Assert.Equal(30.0, distance, 3)
        Assert.Equal(0.0, direction, 6)
    End Sub

    <Fact>
    Public Sub Sensor_table_interpolates_inside_and_flags_outside()
        Dim table As utils1.SensorTable
        ' The table is sized to 65 rows of two columns before ReadTable fills it; the file holds
        ' 26 rows.
        ReDim table.sensor_table(64, 1)
        utils1.ReadTable(table, Path.Combine(Work, "sensor_table.csv"))
        Assert.Equal(26, table.data_number)
        ' 256 is the default thermistor reading that the main window turns into "25.0".
        Assert.Equal(25.0, CDbl(utils1.Hokan(table, 256)), 6)
        Dim warm As Double = utils1.Hokan(table, 300)
        Assert.InRange(warm, 30.0, 35.0)
        ' Readings below or above the table are not extrapolated: Hokan returns -999 or 999 as
        ' flags.
        Assert.Equal(-999, CInt(utils1.Hokan(table, 50)))
        Assert.Equal(999, CInt(utils1.Hokan(table, 500)))
    End Sub

    <Fact>
    Public Sub Circles_meet_miss_or_share_x()
        Dim center(,) As Double = {{0, 0}, {6, 8}}
        Dim cross(1, 1) As Double
        ' Centres (0,0) and (6,8) are 10 apart, with radii 6 and 8, so the circles meet at (6,0)
        ' and (-1.68,5.76); a return of 0 means they meet.
        Assert.Equal(0, Calc_2D.crcir(center, {6.0, 8.0}, cross))
        Assert.Equal({-1.68, 5.76, 6.0, 0.0}, {cross(0, 0), cross(0, 1), cross(1, 0), cross(1, 1)}.Select(Function(v) Math.Round(v, 6)))
        ' Centres about 20 apart with radii of 1 cannot meet, so crcir returns -1.
        Assert.Equal(-1, Calc_2D.crcir(New Double(,) {{0, 0}, {20, 1}}, {1.0, 1.0}, cross))
        center = {{0, 0}, {0, 6}}
        ' Centres sharing x = 0, 6 apart, with radii 5 meet at (±4,3), a 3-4-5 triangle; the test
        ' reads these points from center, which the call overwrites here.
        Assert.Equal(0, Calc_2D.crcir(center, {5.0, 5.0}, cross))
        Assert.Equal({-4.0, 3.0, 4.0, 3.0}, {center(0, 0), center(0, 1), center(1, 0), center(1, 1)})
        Assert.Equal(-1, Calc_2D.crcir(New Double(,) {{0, 0}, {0, 20}}, {1.0, 1.0}, cross))
        ' A small circle wholly inside a larger one does not meet it.
        Assert.Equal(-1, Calc_2D.crcir(New Double(,) {{0, 0}, {1, 0}}, {5.0, 1.0}, cross))
    End Sub

    <Fact>
    Public Sub Route_to_a_point_turns_to_the_tangent_then_goes_straight()
        Dim turn_q, dist2go As Double
        Dim end_of_arc(1) As Double
        ' The turning circle of radius 1 is centred at (0,1); the tangent point (0.8,0.4) is 1
        ' from the centre, and (2,2) lies 2 from it along (1.2,1.6), at right angles to the
        ' radius.
        RoboIO_Move.go_coo1(2, 2, 1, turn_q, end_of_arc, dist2go)
        Assert.Equal({0.8, 0.4}, end_of_arc.Select(Function(v) Math.Round(v, 6)))
        ' The arc runs from radius (0,-1) to radius (0.8,-0.6), an angle whose cosine is 0.6.
        Assert.Equal(Math.Atan2(0.8, 0.6), turn_q, 6)
        Assert.Equal(2.0, dist2go, 6)
        ' A target level with the turning circle's centre: the centres share y.
        RoboIO_Move.go_coo1(2, -1, 1, turn_q, end_of_arc, dist2go)
        ' The target lies 2 from the centre (0,-1) of the circle that turns the other way, so the
        ' tangent is √(4 − 1) = √3 long and the turn is a negative 30 degrees.
        Assert.Equal(-Math.PI / 6, turn_q, 6)
        Assert.Equal(Math.Sqrt(3), dist2go, 6)
    End Sub

    <Fact>
    Public Sub PSD_conversions_and_their_inverse()
        Dim mm, raw As Integer
        ' raw 15 gives 800 and 800 gives 15 back, and the other pairs also convert both ways.
        SIO.PSD_raw2mm(60, mm) : Assert.Equal(216, mm)
        SIO.PSD_raw2mm(16, mm) : Assert.Equal(731, mm)
        SIO.PSD_raw2mm(15, mm) : Assert.Equal(800, mm)
        SIO.PSD_mm2raw(216, raw) : Assert.Equal(60, raw)
        SIO.PSD_mm2raw(800, raw) : Assert.Equal(15, raw)
    End Sub

    <Fact>
    Public Sub Single_bytes_and_integers_are_read_after_a_command()
        Reset()
        Run(Sub()
                Dim c, i As Integer
                SIO.write_command("g"c)
                SIO.read_char(c)
                SIO.write_command("d"c)
                SIO.read_int(i)
                ' The expected values are the default readings Reset wrote: raw 100 and sonar
                ' 2940.
                Assert.Equal({100, 2940}, {c, i})
            End Sub)
    End Sub

    <Fact>
    Public Sub Avoid_stays_when_everything_is_near_and_turns_to_the_open_side()
        Reset()
        ' Sonar 0 is no echo at all, where every block sums to 0.
        For Each sonar As String In {"2940", "0"}
            ' Each sonar value is written to readings.txt before its own run, and with either
            ' value avoid reports -1 and does not move.
            Readings("sonar," & sonar)
            Run(Sub()
                    Dim dx, dy, dq As Double
                    Dim ret_flg As Integer
                    RoboIO_Move.avoid(dx, dy, dq, ret_flg)
                    Assert.Equal(-1, ret_flg)
                End Sub)
        Next
        Readings("sonar,30000")
        Dim lines As List(Of String) = Sent(Sub()
                                                Dim dx, dy, dq As Double
                                                Dim ret_flg As Integer
                                                RoboIO_Move.avoid(dx, dy, dq, ret_flg)
                                                Assert.Equal(1, ret_flg)
                                                Assert.Equal(-0.79, dq)
                                            End Sub)
        ' 1130 is the steering neutral of 1755 minus 625, the same left turn as in the move test.
        Assert.Contains("1,1,12,1130,1770", lines)
    End Sub

    <Fact>
    Public Sub Settings_survive_a_write_and_read_and_a_missing_file_is_reported()
        Messages.Clear()
        ' On this platform the Windows-style path is not rooted, so Path.Combine makes it a file
        ' name inside Work, the same one the program writes.
        Dim ini As String = Path.Combine(Work, "C:\Msdevstd\work\prisatec.ini")
        Run(Sub()
                Values.joint_data_org(3) = 1800
                Values.turn_diameter_R2 = 1.5
                Values.ini_fwrite()
                Values.joint_data_org(3) = 0
                Values.turn_diameter_R2 = 0
                ' inits reads the file back into org, last and new, so all three show the written
                ' 1800.
                Values.inits()
                Assert.Equal({1800, 1800, 1800}, {Values.joint_data_org(3), Values.joint_data_last(3), Values.joint_data_new(3)})
                Assert.Equal(1.5, Values.turn_diameter_R2)
                ' Values go back to the usual neutral and diameter and are written again, so later
                ' tests read the normal ini.
                Values.joint_data_org(3) = 1720
                Values.turn_diameter_R2 = 1
                Values.ini_fwrite()
                File.Move(ini, ini & ".kept")
                ' inits runs once without the file and once with it restored; the check below
                ' allows just one message, so the second read raises none.
                Values.inits()
                File.Move(ini & ".kept", ini)
                Values.inits()
            End Sub)
        Assert.Equal({"prisatec.iniファイルが見つかりません。"}, Messages)
    End Sub

    <Fact>
    Public Sub Offset_refuses_an_origine_without_GPGGA()
        ' The origin file holds only a GPRMC sentence, so the offset has no GPGGA position to
        ' start from.
        File.WriteAllLines(Path.Combine(Work, ".\origine.txt"), {"$GPRMC,000000,A,3541.5680,N,13935.7650,E"})
        Messages.Clear()
        Run(Sub()
                Forms.frmGPSTest.txtN_deg.Text = "$GPGGA,000000,3541.5698,N,13935.7650,E"
                Forms.frmGPSTest.txtOffsetDist.Text = "0.0"
                Click(Forms.frmGPSTest, "btnGetOffset_Click")
                ' The refused offset leaves the distance box as it was.
                Assert.Equal("0.0", Forms.frmGPSTest.txtOffsetDist.Text)
            End Sub)
        Assert.Contains("エラー！指定のパスファイルにＧＰＧＧＡセンテンスがありませんでした。", Messages)
    End Sub
End Class
