''' <summary>
''' Ultrasonic sweep window whose scan button turns a servo, element 2 of joint_data_new, across
''' ±70° in 10° steps and reads a distance at each stop. It lists the readings with their minimum
''' and maximum in txtMessages, then plots them as a fan-shaped outline in PictureBox1. angle2servo
''' maps each angle to a servo position from three calibration pairs, and the scan parks the servo
''' back at 0° when it finishes.
''' </summary>
Public Class frmSonicScan
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Visible = False
        frmJoint.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' 33 slots are allocated; the 70/10 sweep fills 15 of them, from -70° to +70°.
        Dim distance(32) As Integer
        Dim scan_step As Integer, scan_width As Integer
        scan_width = 70 : scan_step = scan_width / 7
        ' The button stays green while the scan, which sleeps between readings, runs on this
        ' thread.
        Button2.BackColor = Color.GreenYellow
        scan_Sonic(scan_width, scan_step, distance)
        Button2.BackColor = Color.White
        draw_rader_chart(scan_width, scan_step, distance)
    End Sub

    Public Sub scan_Sonic(ByVal scan_width As Integer, ByVal scan_step As Integer, ByRef distance() As Integer)
        Dim i As Integer, j As Integer, scan_angle As Integer, sonic_dist As Double, st_en(6) As Double, servo_angle As Integer, st_i As String, ed_i As String
        ' Calibration pairs of angle and servo position read by angle2servo, at -45°, 0° and +45°.
        st_en(0) = -45 : st_en(1) = 630
        st_en(2) = 0 : st_en(3) = 1555
        st_en(4) = 45 : st_en(5) = 2505

        ' Positions the sensor at the start angle before the sampling loop begins.
        servo_angle = angle2servo(-scan_width, st_en)
        joint_data_new(2) = servo_angle
        Call move_servo(25, joint_data_new, joint_data_last)

        i = 0
        For scan_angle = -scan_width To scan_width Step scan_step
            servo_angle = angle2servo(scan_angle, st_en)
            joint_data_new(2) = servo_angle
            Call move_servo(joint_data_new, joint_data_last)
            ' Waits 200 ms after each move before reading the sensor.
            System.Threading.Thread.Sleep(200)
            Call get_sonic_dist(sonic_dist)
            ' Readings are scaled by 1000 to the millimetre figures the report prints, and i ends
            ' as the sample count.
            distance(i) = sonic_dist * 1000
            i = i + 1
        Next

        servo_angle = angle2servo(0, st_en)
        joint_data_new(2) = servo_angle
        Call move_servo(25, joint_data_new, joint_data_last)

        Dim distance_max As Double, distance_min As Double
        ' Starting values of 9999 and 0 let the first reading below and above them replace them.
        distance_min = 9999 : distance_max = 0

        For j = 0 To (i - 1)
            If distance(j) > distance_max Then distance_max = distance(j)
            If distance(j) < distance_min Then distance_min = distance(j)
        Next
        '   距離データを出力
        txtMessages.Text = "" : txtMessages.AppendText("測定角度（±°）：")
        txtMessages.AppendText(scan_width) : txtMessages.AppendText(vbCrLf)
        txtMessages.AppendText("測定ピッチ（°）：") : txtMessages.AppendText(scan_step)
        txtMessages.AppendText(vbCrLf) : txtMessages.AppendText("最小距離(mm)　　：")
        txtMessages.AppendText(distance_min) : txtMessages.AppendText(vbCrLf)
        txtMessages.AppendText("最大距離(mm)　　：") : txtMessages.AppendText(distance_max)
        txtMessages.AppendText(vbCrLf)

        For j = 0 To (i - 1)
            ' Each row is the sample index padded to 3 characters and the distance padded to 6.
            st_i = Format(j, "#0") : st_i = st_i.PadLeft(3)
            ed_i = Format(distance(j), "###0") : ed_i = ed_i.PadLeft(6)
            txtMessages.AppendText(st_i + ":" + ed_i + vbCrLf)
        Next
        txtMessages.Refresh()
    End Sub

    Private Sub draw_rader_chart(ByVal scan_width As Integer, ByVal scan_step As Integer, ByVal ParamArray distance() As Integer)
        Dim E_RGB(2) As Byte
        Dim I_RGB(2) As Byte
        Dim myPen As New Pen(Color.Indigo)
        Dim s_w As Integer, s_h As Integer, l_ratio As Double
        ' The origin sits at mid-width and 90% of the height, and l_ratio maps 6000 mm onto the
        ' full picture height.
        s_w = PictureBox1.Size.Width * 0.5 : s_h = PictureBox1.Size.Height * 0.9
        l_ratio = PictureBox1.Size.Height / 6000
        PictureBox1.Refresh()
        Dim g As Graphics = PictureBox1.CreateGraphics
        myPen.Color = ColorTranslator.FromOle(RGB(0, 0, 0))
        g.DrawLine(myPen, 0, s_h, PictureBox1.Size.Width, s_h)
        g.DrawLine(myPen, s_w, 0, s_w, s_h)
        myPen.Color = ColorTranslator.FromOle(RGB(255, 0, 0))

        Dim i As Integer, scan_angle As Integer, servo_angle As Double, x_from As Integer, y_from As Integer, x_to As Integer, y_to As Integer
        i = 0
        x_to = s_w : y_to = s_h
        For scan_angle = -scan_width To scan_width Step scan_step
            ' Adding 90° points scan angle 0 straight up. Negative angles land right of centre
            ' because the cosine is then positive; for example, -70° becomes 20°.
            servo_angle = (scan_angle + 90) / 180 * 3.14159
            ' Each segment starts where the last one ended, so the first starts at the origin, and
            ' the line after the loop closes the outline.
            x_from = x_to : y_from = y_to
            x_to = s_w + distance(i) * l_ratio * Math.Cos(servo_angle)
            y_to = s_h - distance(i) * l_ratio * Math.Sin(servo_angle)
            g.DrawLine(myPen, x_from, y_from, x_to, y_to)
            i = i + 1
        Next
        g.DrawLine(myPen, s_w, s_h, x_to, y_to)

        myPen.Dispose()
        g.Dispose()
    End Sub

    Function angle2servo(ByVal joint_angle As Double, ByVal ParamArray servo_st_en() As Double) As Integer
        '   角度をサーボの位置に変換する
        Dim a As Double, b As Double, ret_value As Integer
        ' Picks the slope of the half the angle lies in. Both halves pass through the middle pair,
        ' which fixes b. With the pairs above, -70° gives a slope of 925/45 ≈ 20.56 and
        ' Int(-1438.9 + 1555) = 116, extrapolating past the -45° point.
        If joint_angle > servo_st_en(2) Then
            a = (servo_st_en(5) - servo_st_en(3)) / (servo_st_en(4) - servo_st_en(2))
        Else
            a = (servo_st_en(3) - servo_st_en(1)) / (servo_st_en(2) - servo_st_en(0))
        End If
        b = servo_st_en(3) - a * servo_st_en(2)
        ret_value = Int(a * joint_angle + b)
        Return ret_value
    End Function

End Class
