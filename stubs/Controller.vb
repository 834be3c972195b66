''' <summary>
''' Stand-in for the robot's controller board (H8/3664) on ChA. It echoes each command byte, answers
''' the reads from a readings file of "name,value" lines (battery, psd_right, psd_left, sonar,
''' thermistor, accel_x, accel_y, accel_z, touch, direction, raw), and plays a run: after "1" each
''' "6" advances the encoder count by one until it reaches the distance sent. Every command it gets
''' is written, decoded, as one line to the log file.
''' </summary>
Module Controller
    Private port_in As Stream
    Private port_out As Stream
    Private running As Integer
    Private count As Integer
    Private target As Integer

    Sub Run(ByVal readings_path As String, ByVal log_path As String)
        port_in = Console.OpenStandardInput()
        port_out = Console.OpenStandardOutput()
        Do
            Dim c As Integer = port_in.ReadByte()
            If c < 0 Then Exit Do
            Send(c)
            Dim r As Dictionary(Of String, Double) = ReadSettings(readings_path)
            Dim line As String = Chr(c)
            Select Case Chr(c)
                Case "M"c : Send(Reading(r, "battery"))
                Case "0"c : running = 0
                Case "1"c
                    Dim touch_abort As Integer = port_in.ReadByte()
                    target = port_in.ReadByte()
                    Dim steering As Integer = ReadInt()
                    Dim power As Integer = ReadInt()
                    running = 1 : count = 0
                    line &= "," & touch_abort & "," & target & "," & steering & "," & power
                Case "6"c
                    If running = 1 Then
                        count += 1
                        If count >= target Then running = 0
                    End If
                    Send(running) : Send(count And 255)
                    line &= "," & running & "," & count
                Case "7"c : Send(Reading(r, "psd_right")) : Send(Reading(r, "psd_left"))
                Case "d"c : SendInt(Reading(r, "sonar"))
                Case "j"c : SendInt(Reading(r, "thermistor"))
                Case "C"c : SendInt(Reading(r, "accel_y")) : SendInt(Reading(r, "accel_x")) : SendInt(Reading(r, "accel_z"))
                Case "J"c : Send(Asc("0") + Reading(r, "touch"))
                Case "f"c : Send(Asc("0") + Reading(r, "direction"))
                Case "g"c : Send(Reading(r, "raw"))
                Case "K"c : line &= "," & Chr(port_in.ReadByte())
                Case "B"c
                    For i As Integer = 0 To 7
                        line &= "," & ReadInt()
                    Next
            End Select
            File.AppendAllText(log_path, line & vbLf)
        Loop
    End Sub

    Private Function Reading(ByVal r As Dictionary(Of String, Double), ByVal name As String) As Integer
        If r.ContainsKey(name) Then Return CInt(r(name))
        Return 0
    End Function

    Private Function ReadInt() As Integer
        Dim high As Integer = port_in.ReadByte()
        Return high * 256 + port_in.ReadByte()
    End Function

    Private Sub Send(ByVal value As Integer)
        port_out.WriteByte(CByte(value And 255))
        port_out.Flush()
    End Sub

    Private Sub SendInt(ByVal value As Integer)
        Send(value >> 8) : Send(value)
    End Sub
End Module
