' Drives a robot over frmMain.SerialPort1 using one-byte commands. write_command sends a command
' character and waits for the robot to echo it back. The caller then either writes the command's
' parameters with write_char and write_int, or reads a fixed-length reply. Replies are gathered by
' polling waiting_for in a loop that calls Application.DoEvents, so the form keeps handling events
' while bytes arrive. The shared since_command stopwatch is restarted by write_command and read by
' waiting_for, so every read timeout counts from the most recent command. Multi-byte values travel
' high byte first.
Imports System.IO.Ports
Imports Microsoft.VisualBasic
Public Class SIO

#Region "モータに関する通信プロトコルの処理"

    ''' <summary>モータを停止する</summary>
    Public Shared Sub stop_moving()
        Dim data(64) As Byte

        write_command("0")
    End Sub

    ''' <summary>モータのジョグ運動を始める</summary>
    Public Shared Sub start_moving(ByVal touch_abort As Integer, ByVal dist_move As Integer, ByVal steering As Integer, ByVal power As Integer)
        Dim data(64) As Byte

        ' After the echoed "1", the robot expects exactly six bytes in this order: touch_abort and
        ' dist_move as one byte each, then steering and power as two bytes each.
        write_command("1")
        write_char(touch_abort)
        write_char(dist_move)
        write_int(steering)
        write_int(power)
    End Sub

    ''' <summary>モータのジョグ運動の状態と終了するエンコーダーカウントの返却を要求する</summary>
    ''' <param name="flg_running">動作中=0,停止中=1</param>
    ''' <param name="count">止まった時点のエンコーダーカウント</param>
    Public Shared Sub read_wheel(ByRef flg_running As Integer, ByRef count As Integer)
        Dim data(64) As Byte

        write_command("6")
        Try
            ' The same wait pattern appears in every reader. It loops until both reply bytes are
            ' buffered. If ReadTimeout elapses first, waiting_for throws TimeoutException, the
            ' empty Catch swallows it, and the ByRef outputs keep whatever the caller passed in.
            Do
                Application.DoEvents()
            Loop While waiting_for(2)
            frmMain.SerialPort1.Read(data, 0, 2)
            ' Each value is a single byte, so both results fall in 0 to 255.
            flg_running = data(0)
            count = data(1)
        Catch ex As TimeoutException

        End Try
    End Sub

    ''' <summary>赤外線センサの値を読み取る</summary>
    ''' <param name="right_dist">右側センサの距離</param>
    ''' <param name="left_dist">左側センサの距離</param>
    ''' <remarks>赤外線センサの生データを実際の距離に変換してから返す</remarks>
    Public Shared Sub read_PSD(ByRef right_dist As Integer, ByRef left_dist As Integer)
        Dim data(64) As Byte

        write_command("7")
        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(2)
            frmMain.SerialPort1.Read(data, 0, 2)
            ' The reply holds one raw byte per sensor, right first, then left; each byte is mapped
            ' to millimetres through PSD_raw2mm.
            PSD_raw2mm(data(0), right_dist)
            PSD_raw2mm(data(1), left_dist)
        Catch ex As TimeoutException

        End Try
    End Sub

    ''' <summary>超音波センサの値を読み取る</summary>
    ''' <param name="dist_m">距離:メートル単位</param>
    ''' <remarks>超音波センサはエコーを通る時間を計測し、距離を割り出す</remarks>
    Public Shared Sub get_sonic_dist(ByRef dist_m As Double)
        Dim data(64) As Byte

        write_command("d")
        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(2)
            frmMain.SerialPort1.Read(data, 0, 2)
            ' The two bytes form a 16-bit count, high byte first. For a count of 2000: 2000 /
            ' 2000000 = 0.001 s, then 0.001 / 0.000147 ≈ 6.80 in, then × 0.0254 ≈ 0.173 m.
            dist_m = data(0) * 256 + data(1)
            dist_m = dist_m * 1 / 2000000.0 'カウントから秒に変換
            dist_m = dist_m / (0.000147) * 0.0254 '秒からインチ、インチからメートルに変換
        Catch ex As TimeoutException

        End Try
    End Sub

    ''' <summary>温度センサの値を読み取る</summary>
    ''' <param name="tempature">温度を摂氏で返す</param>
    Public Shared Sub read_thrmo(ByRef tempature As Double)
        Dim data(64) As Byte
        Dim raw_data As Integer
        Dim sensor_table As utils1.SensorTable

        ' The table array is sized for 65 rows of two columns before ReadTable fills it. The file
        ' is read again on every call, from the relative name "sensor_table.csv", which resolves
        ' against the current working directory.
        ReDim sensor_table.sensor_table(64, 1)
        write_command("j")
        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(2)
            frmMain.SerialPort1.Read(data, 0, 2)
            raw_data = data(0) * 256 + data(1)
            utils1.ReadTable(sensor_table, "sensor_table.csv")
            tempature = utils1.Hokan(sensor_table, raw_data)
        Catch ex As TimeoutException

        End Try
    End Sub

#End Region

#Region "サーボに関する通信プロトコルの処理"

    ''' <summary>
    ''' Every servo value is range-checked before anything is sent, so a bad value sends no bytes at
    ''' all. A good set goes out as one "B" frame of eight 2-byte values. last_data is then
    ''' overwritten so it mirrors what the robot was told.
    ''' </summary>
    Public Shared Sub move_servo(ByRef new_data() As Integer, ByRef last_data() As Integer)
        'new_data()で与えられた各サーボの最終到達目標角度までポイント0の速度で動く
        Dim data As Integer
        Dim msg As String

        For i = 0 To 7
            If new_data(i) < Values.servo_min Or new_data(i) > Values.servo_max Then
                msg = Format(i) & "番サーボの出力値が制限範囲 (" & Format(Values.servo_min) & "～" & Format(Values.servo_max) & ") を超えています。出力を見合わせます。"
                MsgBox(msg)
                Exit Sub
            End If
        Next i

        write_command("B")
        For i = 0 To 7
            ' write_int takes a string and parses it back with Val, so the Format call only
            ' changes the type.
            write_int(Format(new_data(i)))
            last_data(i) = new_data(i)
        Next

    End Sub

    Public Shared Sub move_servo(ByRef point_num_i As Integer, ByRef new_data() As Integer, ByRef last_data() As Integer)

        'new_data()で与えられた各サーボの最終到達目標角度まで、point_numで与えられたポイントの速度で動く
        Dim data As Integer
        Dim msg As String

        For i = 0 To 7
            If new_data(i) < Values.servo_min Or new_data(i) > Values.servo_max Then
                msg = Format(i) & "番サーボの出力値が制限範囲 (" & Format(Values.servo_min) & "～" & Format(Values.servo_max) & ") を超えています。出力を見合わせます。"
                MsgBox(msg)
                Exit Sub
            End If
        Next i

        ' A point count of 0 takes the same single-frame path as the other overload. Any other
        ' count is clamped into 0 to 255 before the motion is split into steps.
        If point_num_i = 0 Then
            write_command("B")
            For i = 0 To 7
                write_int(Format(new_data(i)))
                last_data(i) = new_data(i)
            Next
        Else
            If point_num_i > 255 Then point_num_i = 255
            If point_num_i < 0 Then point_num_i = 0

            Dim point_num As Integer
            Dim dif As Double
            Dim delta As Double
            Dim point_array(1024, 1) As Double
            Dim data_array(1024, 7) As Integer

            ' For each servo, orbit.number_line1b fills point_array column 0 with offsets covering
            ' dif and returns delta, which is used as the number of steps. Row j of data_array is
            ' the servo's starting value plus offset j.
            For i = 0 To 7
                data_array(0, i) = last_data(i)
                dif = new_data(i) - last_data(i)
                delta = orbit.number_line1b(point_array, point_num_i, dif)
                For j As Integer = 0 To delta - 1
                    data_array(j, i) = data_array(0, i) + point_array(j, 0)
                Next
            Next

            ' Each step sends a full "B" frame carrying all eight servos. Because write_command
            ' waits for an echo before each frame, the stream is paced by the robot's replies.
            For j As Integer = 0 To delta - 1
                write_command("B")
                For i = 0 To 7
                    write_int(data_array(j, i))
                Next
            Next

            ' The last row actually sent becomes last_data, so the next call starts interpolating
            ' from there.
            For i = 0 To 7
                last_data(i) = data_array(delta - 1, i)
            Next

        End If

    End Sub

#End Region

#Region "センサーに関する通信プロトコルの処理"

    ''' <summary>加速度センサの値を読み込む</summary>
    ''' <param name="X">加速度センサX軸の値</param>
    ''' <param name="Y">加速度センサY軸の値</param>
    ''' <param name="Z">加速度センサZ軸の値</param>
    Public Shared Sub read_accel(ByRef X As Integer, ByRef Y As Integer, ByRef Z As Integer)
        Dim data(64) As Byte

        write_command("C")
        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(6)
            frmMain.SerialPort1.Read(data, 0, 6)
            ' The reply order is Y, X, Z, with each axis as a 16-bit value, high byte first.
            Y = data(0) * 256 + data(1)
            X = data(2) * 256 + data(3)
            Z = data(4) * 256 + data(5)
        Catch ex As TimeoutException

        End Try

    End Sub

    ''' <summary>サーボスイッチ変更</summary>
    Public Shared Sub switch_servo(ByRef switch As String)
        Dim data(64) As Byte

        write_command("K")
        ' Only the first character of switch is sent, as its character code, and no reply is read
        ' for it.
        data(0) = Asc(switch)
        frmMain.SerialPort1.Write(data, 0, 1)
    End Sub

    ''' <summary>接触センサの状態を読み込む</summary>
    Public Shared Sub read_touch(ByRef status As Integer)
        Dim data(64) As Byte
        Dim flg_running As Integer

        write_command("J")
        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(1)
            frmMain.SerialPort1.Read(data, 0, 1)
            ' Subtracting 48 turns an ASCII digit into its value; for example, "1" (code 49)
            ' becomes 1.
            flg_running = data(0) - 48
            status = flg_running
        Catch ex As TimeoutException

        End Try

    End Sub

#End Region

#Region "通信プロトコル基本ルーチン"

    ''' <summary>最後のコマンドを送ってからの時間</summary>
    Private Shared since_command As New Stopwatch

    ''' <summary>受信したバイトがcountに満たない間Trueを返す</summary>
    ''' <remarks>コマンドを送ってからReadTimeoutを過ぎるとTimeoutExceptionを投げる</remarks>
    Public Shared Function waiting_for(ByVal count As Integer) As Boolean
        ' This returns False as soon as enough bytes are buffered, even after the timeout has
        ' passed. ReadTimeout is taken as milliseconds and compared with since_command. Only
        ' write_command restarts that stopwatch, so read_char and read_int also measure their
        ' timeout from the last command.
        If frmMain.SerialPort1.BytesToRead >= count Then Return False
        If since_command.ElapsedMilliseconds > frmMain.SerialPort1.ReadTimeout Then Throw New TimeoutException()
        Return True
    End Function

    ''' <summary>通信プロトコールに適合する文字を送信する</summary>
    ''' <param name="command">作動の仕方を指令する文字列,1文字</param>
    Public Shared Sub write_command(ByVal command As Char)
        Dim send_data(64) As Byte
        Dim receive_data(64) As Byte

        send_data(0) = Asc(command)

        frmMain.SerialPort1.Write(send_data, 0, 1)
        ' The stopwatch restarts right after the byte is written, so the echo wait and any later
        ' reply wait count from the moment the command was sent.
        since_command.Restart()
        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(1)
            frmMain.SerialPort1.Read(receive_data, 0, 1)

        Catch ex As TimeoutException
            MsgBox("通信エラーです。ロボットが規定時間以内に応答しません")
            Exit Sub
        End Try

        ' The robot must echo the same byte it was sent. A timeout or a mismatch shows a message
        ' box, and the sub returns normally in both cases.
        If send_data(0) <> receive_data(0) Then
            MsgBox("通信エラーです。ロボットがコマンドに正しく応答しません")
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>小さな整数をシリアルポートを通じて送る</summary>
    ''' <param name="data">小さな整数0&lt;=data&lt;256</param>
    Public Shared Sub write_char(ByVal data As Integer)
        Dim send_data(64) As Byte
        ' The Integer is narrowed to a Byte, which raises OverflowException for values outside 0
        ' to 255.
        send_data(0) = data
        frmMain.SerialPort1.Write(send_data, 0, 1)

    End Sub

    ''' <summary>小さな整数をシリアルポートを通じて受ける</summary>
    ''' <param name="data">0&lt;=data&lt;256</param>
    Public Shared Sub read_char(ByRef data As Integer)
        Dim receive_data(64) As Byte

        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(1)
            frmMain.SerialPort1.Read(receive_data, 0, 1)
            data = receive_data(0)
        Catch ex As TimeoutException
            Exit Sub
        End Try
    End Sub

    ''' <summary>整数をシリアルポートを通じて送る</summary>
    ''' <param name="input_str">送る整数の文字列表現</param>
    Public Shared Sub write_int(ByVal input_str As String)
        Dim send_data(64) As Byte
        Dim data As Integer = Val(input_str)

        ' This splits the value into high and low bytes. For example, 1500 gives Int(5.86) = 5,
        ' and 1500 − 5×256 = 220, so the bytes sent are 5 and 220.
        send_data(0) = Int(data / 256)
        send_data(1) = data - Int(data / 256) * 256
        frmMain.SerialPort1.Write(send_data, 0, 2)

    End Sub

    ''' <summary>整数をシリアルポートを通じて受ける</summary>
    ''' <param name="data">0&lt;=data&lt;65536</param>
    Public Shared Sub read_int(ByRef data As Integer)
        Dim receive_data(64) As Byte

        Try
            Do
                Application.DoEvents()
            Loop While waiting_for(2)
            frmMain.SerialPort1.Read(receive_data, 0, 2)
            data = receive_data(0) * 256 + receive_data(1)
        Catch ex As TimeoutException
            Exit Sub
        End Try
    End Sub

#End Region

#Region "センサーの値をmm単位の距離に変換するルーチン"
    ''' <summary>赤外線PSD raw値からmm単位の距離に変換する  </summary>
    ''' <param name="raw_data">赤外線PSDから入力されるraw値</param>
    ''' <param name="mm_data">計算されたmm単位の距離</param>
    Public Shared Sub PSD_raw2mm(ByVal raw_data As Integer, ByRef mm_data As Integer)
        Dim x As Double = raw_data
        Dim output As Double

        ' Raw values of 15 or below map to a fixed 800. Values 16 to 59 use the cubic fit, and 60
        ' and above use the line. For raw 60: −0.2082×60 + 34.086 = 21.594, times 10 gives 215.94,
        ' which is stored in the Integer as 216.
        If raw_data > 15 Then
            If raw_data < 60 Then
                output = -0.0001 * (x ^ 3) + 0.0292 * (x ^ 2) - 2.848 * x + 111.63
            Else
                output = -0.2082 * x + 34.086
            End If
            mm_data = output * 10
        Else
            mm_data = 800
        End If
    End Sub

    ''' <summary>赤外線PSD mm単位の距離データからraw値に変換する,PSD_raw2mm()の逆演算  </summary>
    ''' <param name="mm_data">与えられたmm単位の距離</param>
    ''' <param name="raw_data">raw値</param>
    Public Shared Sub PSD_mm2raw(ByVal mm_data As Integer, ByRef raw_data As Integer)
        Dim last As Integer = 999
        Dim sa As Integer
        Dim ans As Integer

        ' The search scans raw values upward and keeps each one whose error is no larger than the
        ' best so far. Because of the <= test, ties go to the later raw value. The scan stops at
        ' the first increase in error. Raw 0 maps to 800, so if mm_data is more than 999 away from
        ' 800, the loop exits on the first pass and raw_data is left unchanged.
        For i = 0 To 255
            PSD_raw2mm(i, ans)
            sa = Math.Abs(ans - mm_data)
            If sa <= last Then
                raw_data = i
                last = sa
            Else

                Exit For

            End If
        Next

    End Sub
#End Region

End Class
