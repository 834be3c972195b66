''' <summary>
''' Reads the receiver over SerialPort2 and keeps positions as whole degrees plus decimal minutes.
''' </summary>
Public Class RoboIO_GPS
    Structure position
        Dim N_deg As Double
        Dim N_min As Double
        Dim E_deg As Double
        Dim E_min As Double
    End Structure

    ''' <summary>
    ''' If the port fails to open, a message is shown and the sub returns with org_data unchanged.
    ''' If the receiver sends nothing for 10 seconds, the port is closed and org_data is left empty.
    ''' </summary>
    Shared Sub read_GPS0(ByRef org_data As String)
        Dim in_buffer(256) As Byte
        Dim inp_byte As Int32
        Dim copied As Int32

        Try
            frmMain.SerialPort2.BaudRate = frmMain.ComboBox2.Text
            frmMain.SerialPort2.PortName = frmMain.comboComID2.Text
            frmMain.SerialPort2.Open()   'シリアルポートをオープン
        Catch excpt As System.IO.IOException
            '例外が発生した時の処理
            Dim result As MsgBoxResult
            result = MsgBox("エラー！シリアルポートＣｈＢのオープンに失敗しました。", MsgBoxStyle.Information)
            Return
        Catch excpt As System.UnauthorizedAccessException
            Dim result As MsgBoxResult
            result = MsgBox("エラー！シリアルポートＣｈＢのオープンに失敗しました。", MsgBoxStyle.Information)
            Return
        End Try
        ' Stale input is dropped first, then the loop waits, pumping UI messages, until more than
        ' 114 bytes are buffered or 10 seconds have passed.
        frmMain.SerialPort2.DiscardInBuffer()
        Dim waited As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            inp_byte = frmMain.SerialPort2.BytesToRead
        Loop Until inp_byte > 114 Or waited.ElapsedMilliseconds > 10000

        If inp_byte > 114 Then frmMain.SerialPort2.Read(in_buffer, 0, 114)

        org_data = ""
        copied = 0
        ' Only the first "@" within bytes 0-56 counts. The 57 characters copied from it end at
        ' index 112 at most, which is inside the 114 bytes read. Setting inp_byte to 57 ends the
        ' scan. With no "@", org_data stays empty.
        For inp_byte = 0 To 56
            If Chr(in_buffer(inp_byte)) = "@" Then
                copied = 0
                Do
                    org_data = org_data & Chr(in_buffer(inp_byte + copied))
                    copied = copied + 1
                Loop Until copied > 56
            End If
            If copied > 0 Then inp_byte = 57
        Next inp_byte


        Try
            frmMain.SerialPort2.Close()
        Catch excpt As System.IO.IOException
            '例外が発生した時の処理
            Dim result As MsgBoxResult
            result = MsgBox("エラー！シリアルポートＣｈＢのクローズに失敗しました。", MsgBoxStyle.Information)
        End Try

    End Sub


    Shared Sub get_latitude_longitude(gpstext_work As String, ByRef position As position)
        '北緯、東経度の取得 @DADADADADADA
        Dim sttp As Int32 '@から始まるスタート位置を求める
        sttp = 15
        ' The fields sit in fixed 1-based columns: latitude degrees at 15-16, minutes at 17-18 and
        ' thousandths of a minute at 19-21. For example, "41" and "568" give 41.568. Val yields 0
        ' for non-numeric text.
        position.N_deg = Val(Mid(gpstext_work, sttp, 2))
        position.N_min = Val(Mid(gpstext_work, sttp + 2, 2)) + Val(Mid(gpstext_work, sttp + 2 + 2, 3)) / 1000
        sttp = 23
        position.E_deg = Val(Mid(gpstext_work, sttp, 3))
        position.E_min = Val(Mid(gpstext_work, sttp + 3, 2)) + Val(Mid(gpstext_work, sttp + 3 + 2, 3)) / 1000
    End Sub

    ''' <summary>
    ''' position is left unchanged unless there are more than four comma fields and field 4 is
    ''' non-empty. The longitude text is split into 3 degree digits and the minutes after them, so
    ''' "13935.765" gives 139 and 35.765. Latitude is split into 2 degree digits and the minutes.
    ''' </summary>
    Shared Sub get_latitude_longitude_NMEA(gpstext_work As String, ByRef position As position)
        'NMEA
        Dim position_var() As String
        'NMEA 東経、北緯
        ' $GPRMC,062538.000,A,3541.568,N,13935.765,E,0.12,324.23,181110,,*1C
        ' 1) Time (UTC) 2) Status, V = Navigation receiver warning 3) Latitude 4) N or S (North or South) 5) Longitude 6) E or W (East or West) 7) Speed over ground, knots 8) Track made good, degrees true 9) Date, ddmmyy (19th October 2010) 10) Magnetic Variation, degrees 11) E or W 
        ' G u view = N34.392774 E135.236011  1)N34 2).392774*60min  3)E135 4).236011*60min
        position_var = gpstext_work.Split(",")
        If position_var.Length > 4 Then
            If position_var(4).Length > 0 Then
                position.E_deg = Mid(position_var(4), 1, 3)
                position.E_min = Mid(position_var(4), 3 + 1, 7)
                position.N_deg = Mid(position_var(2), 1, 2)
                position.N_min = Mid(position_var(2), 2 + 1, 7)
            End If
        End If
    End Sub

End Class
