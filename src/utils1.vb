' Helpers for sensor calibration tables and GPS positions. ReadTable loads comma-separated
' key/value rows into a SensorTable, and Hokan turns a raw reading into a key and interpolates a
' value from that table. The GPS routines hold latitude and longitude as whole degrees plus
' minutes. get_diffrence and offset_position convert between those and metre distances using a
' flat-earth approximation. get_NMEA_line scans an open file for one sentence type, and WGS2NMEA
' rewrites decimal degrees as degrees-and-minutes text.
Imports Microsoft.VisualBasic
Public Class utils1


    Public Structure SensorTable
        Public data_number As Integer '読み込んだデータ数
        ''' <summary>
        ''' These hold the largest and smallest keys. ReadTable takes them from the first and last
        ''' rows read, not by comparing rows.
        ''' </summary>
        Public data_min As Double
        Public data_max As Double
        Public sensor_table(,) As Double '読み込んだデータの実数での内容
    End Structure

    ''' <summary>raw_data値をsensor_tableにより補間する</summary>
    ''' <param name="sensor_table">raw_data値と実数を対としてもつ表</param>
    ''' <param name="raw_data">補間をかけるraw_data値</param>
    ''' <returns>補間された実数,表の最大値を超える場合→-999,表の最小値を下回る場合→999</returns>
    Public Shared Function Hokan(ByVal sensor_table As SensorTable, ByVal raw_data As Integer)

        Dim ans As Object
        Dim raw_divization As Double
        Dim raw_basedivizaiton As Double
        Dim raw_destdivizaiton As Double
        Dim i As Integer

        ans = 0
        ' This converts the raw count into the table's key. For example, raw 256 gives 512/256 − 1
        ' = 1.0. A raw of 0 divides to positive infinity, which then lands in the −999 branch.
        raw_divization = (512.0 / raw_data) - 1.0 'データシートからこのような式になる
        If raw_divization > sensor_table.data_max Then
            ans = -999
            Return ans
        End If

        If raw_divization < sensor_table.data_min Then
            ans = 999
            Return ans
        End If

        ' There is no early exit, so every row whose key is at least the target overwrites ans,
        ' and the last such row wins. With keys falling down the table, that row sits just above
        ' the target. For example, with keys 3, 2, 1 and values 10, 20, 30, a target of 1.5 ends
        ' at row 1: (30−20) × (−0.5/−1) + 20 = 25.
        For i = 0 To sensor_table.data_number - 2

            If raw_divization <= sensor_table.sensor_table(i, 0) Then
                raw_basedivizaiton = sensor_table.sensor_table(i + 1, 0) - sensor_table.sensor_table(i, 0)
                raw_destdivizaiton = raw_divization - sensor_table.sensor_table(i, 0)
                ans = ((sensor_table.sensor_table(i + 1, 1) - sensor_table.sensor_table(i, 1)) * (raw_destdivizaiton / raw_basedivizaiton)) + sensor_table.sensor_table(i, 1)
            End If
        Next

        Return ans
    End Function

    ''' <summary>Sensorの出力と実数値の対応表を読み込む</summary>
    ''' <param name="sensor_table">センサー値と実数を対にした表/Structre SensorTable参照</param>
    ''' <param name="input_file">読み込むファイル名称</param>
    Public Shared Sub ReadTable(ByRef sensor_table As SensorTable, ByVal input_file As String)
        Dim st_data As String
        Dim i_data_code As Object

        sensor_table.data_number = 0
        sensor_table.data_max = -9999
        sensor_table.data_min = 9999

        ' File number 3 is hard-coded, so it must not already be open elsewhere while the table
        ' loads.
        FileOpen(3, input_file, OpenMode.Input)

        Do While Not EOF(3)
            st_data = LineInput(3)
            ' Each line is "key,value". A line without a comma, such as a blank last line, is
            ' skipped; every other line takes one row, so the table must have at least one row.
            If InStr(st_data, ",") = 0 Then Continue Do
            i_data_code = st_data.Split(",")
            sensor_table.sensor_table(sensor_table.data_number, 0) = Val(i_data_code(0))
            sensor_table.sensor_table(sensor_table.data_number, 1) = Val(i_data_code(1))
            If sensor_table.data_number = 0 Then
                sensor_table.data_max = sensor_table.sensor_table(sensor_table.data_number, 0)
            End If
            sensor_table.data_number = sensor_table.data_number + 1
        Loop
        FileClose(3)
        ' The last row's key becomes data_min, just as the first row's key became data_max.
        ' Hokan's range checks therefore assume the keys decrease from the first row to the last.
        sensor_table.data_min = sensor_table.sensor_table(sensor_table.data_number - 1, 0)
    End Sub

    ''' <summary>日付と時刻から一意の名称を返す</summary>
    Public Shared Sub get_unique_fname(ByRef filename As String, ByVal extention As String)
        ' TimeString contains colons, which are not allowed in Windows file names, so they are
        ' replaced with hyphens.
        filename = DateString() & "-" & TimeString() & extention
        filename = Replace(filename, ":", "-")
    End Sub

    Public Shared Sub get_diffrence(ByVal position() As RoboIO_GPS.position, ByRef distance As Double, ByRef direction As Double, ByVal cmd As Integer)
        'positionは、開始時とその時点を現す位置の配列。
        'cmdが0なら開始時と現在位置の差
        'cmdが1なら目的位置と現在位置の差を返す
        'GPSデータは緯度と経度だけからなることを想定している

        Dim cop_1 As Integer
        Dim cop_2 As Integer

        Dim north As Double
        Dim coef_ns As Double
        Dim coef_we As Double
        Dim base_north As Double
        Dim west As Double

        'データセットから使うデータを見つける
        If cmd = 0 Then
            cop_1 = 1
            cop_2 = 0
        Else
            cop_1 = 0
            cop_2 = 2
        End If

        ' The east-west scale always uses the latitude of position(0), whichever pair of points is
        ' being compared.
        base_north = position(0).N_deg + position(0).N_min / 60.0

        north = position(cop_2).N_deg - position(cop_1).N_deg + ((position(cop_2).N_min - position(cop_1).N_min) / 60.0)
        west = position(cop_2).E_deg - position(cop_1).E_deg + ((position(cop_2).E_min - position(cop_1).E_min) / 60.0)

        ' This is metres per degree of latitude, so a 0.001° north difference is about 111.26 m. A
        ' degree of longitude is shortened by the cosine of latitude; at 60° it is half that
        ' length.
        coef_ns = 111263.283 '[m]
        coef_we = coef_ns * (Math.Cos(base_north / 180.0 * Math.PI))

        '東西方向の距離＝経度差＊緯度の余弦、南北方向の距離＝緯度差として、
        '三平方の定理により二点間の距離を求める

        distance = ((west * coef_we) ^ 2.0 + (north * coef_ns) ^ 2.0) ^ 0.5

        '[m]

        direction = Math.Atan2((north * coef_ns), (west * coef_we)) ' [rad]
    End Sub

    ''' <summary>各行にコンマデリミタでインデックスされたsentence_keywordのあるものをひとつ読み込む関数</summary>
    ''' <param name="sentence_keyword">見つけようとするNMEAの行の種類</param>
    ''' <param name="gpstext_work">読み込んだ行</param>
    ''' <param name="ret_status">見つかった場合1,ファイルの終わりに達した場合0</param>
    ''' <param name="file_number">読み込むファイル番号</param>
    Public Shared Sub get_NMEA_line(ByVal sentence_keyword As String, ByRef gpstext_work As String, ByRef ret_status As Integer, ByVal file_number As Integer)
        Dim gps_line_work() As String

        ret_status = 1
        ' Lines are read until the first comma-separated field exactly equals sentence_keyword. At
        ' end of file, ret_status becomes 0 and gpstext_work keeps the last line read, or the
        ' caller's value if no line was read.
        Do While True
            If Not EOF(file_number) Then
                gpstext_work = LineInput(file_number)
            Else
                ret_status = 0
                Exit Do
            End If
            gps_line_work = gpstext_work.Split(",")
            If gps_line_work(0) = sentence_keyword Then Exit Do
        Loop

    End Sub

    ''' <summary>WGS座標で書かれた緯度と経度から、NMEAでの緯度と経度を求める関数</summary>
    ''' <param name="W_Ndeg">南北を表す度表示</param>
    ''' <param name="W_Edeg">東西を表す度表示</param>
    ''' <param name="N_Ndeg">南北を表すNMEA式表示</param>
    ''' <param name="N_Edeg">東西を表すNMEA式表示</param>
    Public Shared Sub WGS2NMEA(ByVal W_Ndeg As String, ByVal W_Edeg As String, ByRef N_Ndeg As String, ByRef N_Edeg As String)
        Dim st_ns As String
        Dim st_ew As String

        Dim st_insert_ns_deg As String
        Dim st_insert_ns_min As String
        Dim st_insert_ew_deg As String
        Dim st_insert_ew_min As String
        Dim ns_array() As String
        Dim ew_array() As String

        ' The input must contain a decimal point. The fractional part becomes minutes: for "35.5",
        ' the degrees are "35" and 0.5 × 60 = 30 formats as "30.0000", giving "3530.0000".
        ns_array = W_Ndeg.Split(".")
        st_insert_ns_deg = ns_array(0)
        st_insert_ns_min = Format(Val("0." & ns_array(1)) * 60.0, "00.0000")
        st_insert_ns_min.PadRight(7, "0")
        N_Ndeg = st_insert_ns_deg & st_insert_ns_min


        ew_array = W_Edeg.Split(".")
        st_insert_ew_deg = ew_array(0)
        st_insert_ew_min = Format(Val("0." & ew_array(1)) * 60.0, "00.0000")
        st_insert_ew_min.PadRight(7, "0")
        N_Edeg = st_insert_ew_deg & st_insert_ew_min

    End Sub

    ''' <summary>position構造体のデータを東西・南北に [m] 分だけずらす</summary>
    ''' <param name="dx">x軸方向のオフセット</param>
    ''' <param name="dy">y軸方向のオフセット</param>
    ''' <param name="position">positionオブジェクト,更新される</param>
    Public Shared Sub offset_position(ByVal dx As Double, ByVal dy As Double, ByRef position As RoboIO_GPS.position)

        Dim north As Double
        Dim coef_ns As Double
        Dim coef_we As Double
        Dim base_north As Double
        Dim west As Double
        Dim west_offset As Double

        ' Both coordinates are first converted to decimal degrees, so the metre offsets can be
        ' added as fractions of a degree.
        base_north = position.N_deg + position.N_min / 60.0
        west = position.E_deg + position.E_min / 60.0

        coef_ns = 111263.283 '[m]
        coef_we = coef_ns * (Math.Cos(base_north / 180.0 * Math.PI))

        ' Metres are turned into degrees. For example, dy = 111.263283 m adds 0.001° of latitude;
        ' dx is scaled by the cosine of the starting latitude.
        north = dy / coef_ns
        west_offset = dx / coef_we

        base_north = base_north + north
        west = west + west_offset

        ' Int splits each decimal value back into whole degrees, and the remainder times 60
        ' becomes minutes, matching the form the position was read in.
        position.N_deg = Int(base_north)
        position.N_min = (base_north - Int(base_north)) * 60.0
        position.E_deg = Int(west)
        position.E_min = (west - Int(west)) * 60.0

    End Sub


End Class
