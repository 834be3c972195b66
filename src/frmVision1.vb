Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math

Public Class frmVision1
    ''' <summary>
    ''' Names of the images to display after a capture, plus the request, report and colour files;
    ''' the two src names are fixed when a capture is requested and are read back when the
    ''' notification arrives.
    ''' </summary>
    Public left_src_fname, right_src_fname, req_fname, report_fname, color_fname As String
    ''' <summary>
    ''' The plain and binary image names for each camera; chkSwapImage exchanges left with right in
    ''' both pairs.
    ''' </summary>
    Public img_fname_left, img_fname_right, img_fname_left_bin, img_fname_right_bin As String
    '*****************************
    '*  視覚操作盤   
    '*****************************
    Private Sub frmVision1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        img_fname_right = "C:\Msdevstd\work\h11c_left.bmp"
        img_fname_left = "C:\Msdevstd\work\h11c_right.bmp"
        img_fname_right_bin = "C:\Msdevstd\work\h11c_left_bin.bmp"
        img_fname_left_bin = "C:\Msdevstd\work\h11c_right_bin.bmp"
        req_fname = "C:\Msdevstd\work\req_file.dat"
        report_fname = "C:\Msdevstd\work\report.txt"
        color_fname = "C:\Msdevstd\work\h11c_color.dat"

        ' The watcher is created disabled, so edits to notify.txt are ignored until btnCapture1
        ' enables it, and each notification turns it off again.
        With FileSystemWatcher1
            .Path = "C:\Msdevstd\work\"
            .Filter = "notify.txt"
            .EnableRaisingEvents = False
            .NotifyFilter = IO.NotifyFilters.LastWrite
        End With

        ' Setting Checked here raises chkSwapImage_CheckedChanged, which swaps the four image
        ' names, so those names must already be assigned above.
        If Values.v_swap_image = 1 Then Me.chkSwapImage.Checked = True
        ' Format with an empty pattern writes the plain general form of each number into its box.
        txtColor_th.Text = Format(Values.v_color_th, "")
        txtMin_dist.Text = Format(Values.v_min_dist, "")
        txtMax_dist.Text = Format(Values.v_max_dist, "")
        txtMin_pixnum.Text = Format(Values.v_min_pix_num, "")
        txtMax_pixnum.Text = Format(Values.v_max_pix_num, "")
        txtLeft_cam_id.Text = Format(Values.v_left_cam_id, "")
    End Sub
    ''' <summary>
    ''' Hides the window rather than closing it, so the form keeps its fields, and the next showing
    ''' runs from the saved Values.
    ''' </summary>
    Private Sub btnCloseWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseWindow.Click
        If chkSwapImage.Checked Then
            Values.v_swap_image = 1
        Else
            Values.v_swap_image = 0
        End If
        ' Val reads only a leading number, so a box with text such as "abc" stores 0, and "12x"
        ' stores 12.
        Values.v_color_th = Val(txtColor_th.Text)
        Values.v_min_dist = Val(txtMin_dist.Text)
        Values.v_max_dist = Val(txtMax_dist.Text)
        Values.v_min_pix_num = Val(txtMin_pixnum.Text)
        Values.v_max_pix_num = Val(txtMax_pixnum.Text)
        Values.v_left_cam_id = Val(txtLeft_cam_id.Text)
        Me.Visible = False
    End Sub
    ''' <summary>
    ''' Chooses which images to show once capture finishes, writes the request, optionally renames
    ''' the previous images out of the way, and then arms the watcher.
    ''' </summary>
    Private Sub btnCapture1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCapture1.Click
        Dim str_wrk As String
        Dim img_fname_wrk As String
        ' The choice is captured here, so changing chkSwitchImage or chkSwapImage later does not
        ' affect the display for this request.
        If chkSwitchImage.Checked Then
            left_src_fname = img_fname_left_bin
            right_src_fname = img_fname_right_bin
        Else
            left_src_fname = img_fname_left
            right_src_fname = img_fname_right
        End If
        ' The request file acts as a busy flag: if it already exists, the click stops here,
        ' writing nothing and never enabling the watcher.
        If File.Exists(req_fname) = False Then
            FileOpen(11, req_fname, OpenMode.Output)
            PrintLine(11, "これはw7b.vb用のキャプチャリクエストファイルです。")
            ' Values are copied as the raw box text, not through Val, so the request file holds
            ' whatever the user typed after each "key," prefix.
            str_wrk = "color_th," + txtColor_th.Text
            PrintLine(11, str_wrk)
            str_wrk = "min_dist," + txtMin_dist.Text
            PrintLine(11, str_wrk)
            str_wrk = "max_dist," + txtMax_dist.Text
            PrintLine(11, str_wrk)
            str_wrk = "min_pixnum," + txtMin_pixnum.Text
            PrintLine(11, str_wrk)
            str_wrk = "max_pixnum," + txtMax_pixnum.Text
            PrintLine(11, str_wrk)
            str_wrk = "left_cam_id," + txtLeft_cam_id.Text
            PrintLine(11, str_wrk)
            FileClose(11)
        Else
            MsgBox("処理中か若しくは前回処理がアボートしています。リクエストファイルを手動消去してください。")
            Exit Sub
        End If

        Try
            ' Each existing image is moved to a unique name in the watcher's folder, so old
            ' captures are kept instead of overwritten; the suffix marks left, right and binary
            ' versions.
            If chkRenameFile.Checked Then
                If File.Exists(img_fname_left) Then
                    img_fname_wrk = ""
                    get_unique_fname(img_fname_wrk, "_w7b_L.bmp")
                    ' The watcher's Path ends in a backslash, so the returned name can be appended
                    ' directly.
                    img_fname_wrk = Me.FileSystemWatcher1.Path & img_fname_wrk
                    File.Move(img_fname_left, img_fname_wrk)
                End If
                If File.Exists(img_fname_right) Then
                    img_fname_wrk = ""
                    get_unique_fname(img_fname_wrk, "_w7b_R.bmp")
                    img_fname_wrk = Me.FileSystemWatcher1.Path & img_fname_wrk
                    File.Move(img_fname_right, img_fname_wrk)
                End If
                If File.Exists(img_fname_left_bin) Then
                    img_fname_wrk = ""
                    get_unique_fname(img_fname_wrk, "_w7b_L_bin.bmp")
                    img_fname_wrk = Me.FileSystemWatcher1.Path & img_fname_wrk
                    File.Move(img_fname_left_bin, img_fname_wrk)
                End If
                If File.Exists(img_fname_right_bin) Then
                    img_fname_wrk = ""
                    get_unique_fname(img_fname_wrk, "_w7b_R_bin.bmp")
                    img_fname_wrk = Me.FileSystemWatcher1.Path & img_fname_wrk
                    File.Move(img_fname_right_bin, img_fname_wrk)
                End If
            End If
        Catch ex As System.IO.IOException
            MsgBox("イメージファイルのリネームでI/O Exceptionが発生しました。")
        End Try
        FileSystemWatcher1.EnableRaisingEvents = True

    End Sub

    ''' <summary>
    ''' Handles one completion signal: it disables the watcher first so that further writes to
    ''' notify.txt cannot start a second load, then shows both source images and redraws the radar
    ''' from the report.
    ''' </summary>
    Private Sub FileSystemWatcher1_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        Dim leftimg, rightimg As Image
        FileSystemWatcher1.EnableRaisingEvents = False
        Dim imgstrm As IO.FileStream
        ' The file is opened read-only through a FileStream that is closed right after decoding.
        imgstrm = New IO.FileStream(left_src_fname, _
                                    IO.FileMode.Open, IO.FileAccess.Read)
        leftimg = Image.FromStream(imgstrm)
        imgstrm.Close()

        imgstrm = New IO.FileStream(right_src_fname, _
                                    IO.FileMode.Open, IO.FileAccess.Read)
        rightimg = Image.FromStream(imgstrm)
        imgstrm.Close()

        Me.picLeftCam.Image = leftimg
        Me.picRightCam.Image = rightimg
        Me.picLeftCam.Refresh()
        Me.picRightCam.Refresh()
        draw_objects(report_fname)
    End Sub

    ''' <summary>
    ''' Draws the radar grid, then reads every report line into txtMessages and plots each
    ''' object-position line as a small red circle.
    ''' </summary>
    Private Sub draw_objects(ByVal filename As String)
        Dim strbuf As String
        Dim line() As String
        Dim myPen As Pen = New Pen(System.Drawing.Color.Indigo)

        ' The radar origin is the horizontal centre, 90% down the box. For 457 x 271 that is (228,
        ' 244), because the conversion to Integer rounds 228.5 to even.
        Dim offset_X_P As Integer = pictRader.Size.Width * 0.5
        Dim offset_Y_P As Integer = pictRader.Size.Height * 0.9

        ' Pixels per coordinate unit, so the box height spans 5000 units; with a height of 271
        ' this is 0.0542, which makes each 500-unit grid step 27.1 pixels.
        Dim scale_P As Double = pictRader.Size.Height / 5000

        Dim ux As Integer   '左ビームのX座標（画面上）
        Dim uy As Integer   '左ビームのY座標（画面上）
        Dim lx As Integer   '右ビームのX座標（画面上）
        Dim ly As Integer   '右ビームのY座標（画面上）
        Dim X_wrk As Integer   '左ビームのX座標（ロボ座標）
        Dim Y_wrk As Integer   '左ビームのY座標（ロボ座標）
        Dim objzed As Integer

        Dim my_graphic As System.Drawing.Graphics
        Dim liney As Integer
        pictRader.Refresh()
        my_graphic = Me.pictRader.CreateGraphics

        myPen.Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
        liney = offset_Y_P
        myPen.Width = 2
        ' Draws the baseline at 2 pixels wide, then thinner lines every 500 units upward while
        ' liney stays above 0; with height 271 the lines fall at 244, 217, 190 and so on.
        Do
            ux = 0
            uy = pictRader.Size.Width
            my_graphic.DrawLine(myPen, ux, liney, uy, liney)
            liney = liney - (500 * scale_P)
            myPen.Width = 1
        Loop While liney > 0
        myPen.Width = 2
        ' The vertical centre line marks the zero of the sideways axis.
        ux = offset_X_P
        uy = 0
        lx = offset_X_P
        ly = offset_Y_P
        my_graphic.DrawLine(myPen, ux, uy, lx, ly)

        myPen.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
        myPen.Width = 1
        Me.txtMessages.Clear()
        FileOpen(1, filename, OpenMode.Input)

        While Not EOF(1)

            strbuf = LineInput(1)
            Me.txtMessages.AppendText(strbuf + vbNewLine)

            ' Lines without a comma give a single element, which matches none of the tested heads.
            line = strbuf.Split(",")

            '注意：流用時はx_*****ブロックをy_*****に置き換える
            If line(0) = "左イメージcog x_y" Then
                X_wrk = Val(line(1))
                Y_wrk = Val(line(2))
            End If
            If line(0) = "右イメージcog x_y" Then
                X_wrk = Val(line(1))
                Y_wrk = Val(line(2))
            End If
            If line(0) = "対象の位置情報　　x_y_z" Then
                X_wrk = Val(line(1))
                Y_wrk = Val(line(2))
                objzed = Val(line(3))
                ' Coordinate X maps upward and Y maps leftward; for x=1000, y=200 in a 457 by 271
                ' box, ux = 228 - 10.84, giving 217, and uy = 244 - 54.2, giving 190.
                ux = offset_X_P - (Y_wrk * scale_P)
                uy = offset_Y_P - (X_wrk * scale_P)
                ' The 4 by 4 circle has its top-left corner at (ux, uy), so its centre lies 2
                ' pixels right of and below the computed point.
                my_graphic.DrawArc(myPen, ux, uy, 4, 4, 0, 360)
            End If
        End While
        FileClose(1)

        myPen.Dispose()
        my_graphic.Dispose()

    End Sub
    ''' <summary>
    ''' Plots one target directly, with no report file, using a coarser scale of height/6000, a
    ''' single baseline and a 3-pixel pen.
    ''' </summary>
    Private Sub draw_objects2(ByVal target_X As Double, ByVal target_Y As Double)
        Dim myPen As Pen = New Pen(System.Drawing.Color.Indigo)

        Dim offset_X_P As Integer = pictRader.Size.Width * 0.5
        Dim offset_Y_P As Integer = pictRader.Size.Height * 0.9

        Dim scale_P As Double = pictRader.Size.Height / 6000

        Dim ux As Integer   '左ビームのX座標（画面上）
        Dim uy As Integer   '左ビームのY座標（画面上）
        Dim lx As Integer   '右ビームのX座標（画面上）
        Dim ly As Integer   '右ビームのY座標（画面上）

        Dim my_graphic As System.Drawing.Graphics
        Dim linex As Integer
        Dim liney As Integer
        pictRader.Refresh()
        my_graphic = Me.pictRader.CreateGraphics

        myPen.Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
        linex = 0
        liney = offset_Y_P

        lx = pictRader.Size.Width
        ly = offset_Y_P

        my_graphic.DrawLine(myPen, linex, liney, lx, ly)
        ux = offset_X_P
        uy = 0
        lx = offset_X_P
        ly = offset_Y_P
        my_graphic.DrawLine(myPen, ux, uy, lx, ly)

        myPen.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
        myPen.Width = 3
        ux = offset_X_P - (target_Y * scale_P)
        uy = offset_Y_P - (target_X * scale_P)
        my_graphic.DrawArc(myPen, ux, uy, 4, 4, 0, 360)

        myPen.Dispose()
        my_graphic.Dispose()

    End Sub
    ''' <summary>
    ''' Loads the plain (not binary) images from disk and records them as the current sources; a
    ''' missing file leaves that side's picture and name unchanged.
    ''' </summary>
    Private Sub btnImgFileRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgFileRead.Click

        Dim leftimg, rightimg As Image
        Dim imgstrm As IO.FileStream
        If IO.File.Exists(img_fname_left) Then
            imgstrm = New IO.FileStream(img_fname_left, _
                                        IO.FileMode.Open, IO.FileAccess.Read)
            leftimg = Image.FromStream(imgstrm)
            imgstrm.Close()
            Me.picLeftCam.Image = leftimg
            left_src_fname = img_fname_left
        Else
            MsgBox("指定されたイメージファイルはありません")
        End If

        If IO.File.Exists(img_fname_right) Then
            imgstrm = New IO.FileStream(img_fname_right, _
                                        IO.FileMode.Open, IO.FileAccess.Read)
            rightimg = Image.FromStream(imgstrm)
            imgstrm.Close()
            Me.picRightCam.Image = rightimg
            right_src_fname = img_fname_right
        Else
            MsgBox("指定されたイメージファイルはありません")
        End If

    End Sub


    ''' <summary>
    ''' On the left image, either samples the clicked pixel's colour, or recentres the left region
    ''' of interest on the click and moves the right region by the direction offsets.
    ''' </summary>
    Private Sub picLeftCam_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLeftCam.MouseDown
        ' Before any image is read or captured there is nothing to sample or to choose on.
        If Me.picLeftCam.Image Is Nothing Then Exit Sub
        ' The copy gives GetPixel a Bitmap to read from; the click position is taken in the
        ' control's client coordinates and used directly as pixel coordinates.
        Dim bmp As Bitmap = New Bitmap(Me.picLeftCam.Image)
        Dim col As System.Drawing.Color
        Dim col_buf As String = ""
        Dim ix, iy As Integer
        Dim disp_x, disp_y As Integer
        Dim clickpoint_disp As Point

        If Me.chkColorCollect.Checked Then
            clickpoint_disp = Me.picLeftCam.PointToClient(Cursor.Position)
            ix = clickpoint_disp.X
            clickpoint_disp = Me.picLeftCam.PointToClient(Cursor.Position)
            iy = clickpoint_disp.Y
            col = bmp.GetPixel(ix, iy)
            ' Spins, pumping messages, until the left button is seen held; a left-button press
            ' passes at once, while another button waits here for a left press.
            Do
                If ((System.Windows.Forms.Control.MouseButtons _
                  And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left) Then
                    Exit Do
                Else
                    My.Application.DoEvents()
                End If
            Loop While True
            ' Each sample line is tagged 0 for the left camera; Str gives non-negative numbers a
            ' leading space, so white reads "0, 255, 255, 255".
            col_buf = "0,"
            col_buf = col_buf + Str(col.R) + ","
            col_buf = col_buf + Str(col.G) + ","
            col_buf = col_buf + Str(col.B) + vbCrLf
            Me.pictColorSample.BackColor = col
            Me.txtMessages.AppendText(col_buf)
        End If
        If Me.chkChangeROI.Checked = True Then
            clickpoint_disp = Me.picLeftCam.PointToClient(Cursor.Position)
            ' The region is centred on the click and then clamped inside the picture box; with
            ' ROI_width 64 on a 320-wide box, a click at x=10 gives -22 and so 0, and a click at
            ' x=300 gives 268, which overflows and becomes 255.
            disp_x = clickpoint_disp.X - (ROI_width / 2)
            clickpoint_disp = Me.picLeftCam.PointToClient(Cursor.Position)
            disp_y = clickpoint_disp.Y - (ROI_height / 2)
            If disp_x < 0 Then disp_x = 0
            If disp_y < 0 Then disp_y = 0
            If (disp_x + ROI_width) > Me.picLeftCam.Width Then disp_x = (Me.picLeftCam.Width - ROI_width) - 1
            If (disp_y + ROI_height) > Me.picLeftCam.Height Then disp_y = (Me.picLeftCam.Height - ROI_height) - 1
            Values.ROI_X = disp_x
            Values.ROI_Y = disp_y
            Do
                If ((System.Windows.Forms.Control.MouseButtons _
                  And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left) Then
                    Exit Do
                Else
                    My.Application.DoEvents()
                End If
            Loop While True
            Me.lblROI_XY.Text = disp_x & ", " & disp_y
            ChangeROI_L(0)
            ' The right region follows the left one, shifted by the typed direction offsets, and
            ' is applied only after the left one.
            Values.ROI_X_R = disp_x + Val(txtDirectionOffset_X.Text)
            Values.ROI_Y_R = disp_y + Val(txtDirectionOffset_Y.Text)
            ChangeROI_R(0)

        End If
        bmp.Dispose()

    End Sub

    ''' <summary>
    ''' Samples a colour from the right image in the same way as the left handler; it has no
    ''' region-of-interest branch, and its lines are tagged 1.
    ''' </summary>
    Private Sub picRightCam_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRightCam.MouseDown
        ' Before any image is read or captured there is nothing to sample or to choose on.
        If Me.picRightCam.Image Is Nothing Then Exit Sub
        Dim bmp As Bitmap = New Bitmap(Me.picRightCam.Image)
        Dim col As System.Drawing.Color
        Dim col_buf As String = ""
        Dim ix, iy As Integer
        Dim cord_p As Point

        If Me.chkColorCollect.Checked Then
            cord_p = Me.picRightCam.PointToClient(Cursor.Position)
            ix = cord_p.X
            cord_p = Me.picRightCam.PointToClient(Cursor.Position)
            iy = cord_p.Y

            col = bmp.GetPixel(ix, iy)
            Do
                If ((System.Windows.Forms.Control.MouseButtons _
                  And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left) Then
                    Exit Do
                Else
                    My.Application.DoEvents()
                End If
            Loop While True
            col_buf = "1,"
            col_buf = col_buf + Str(col.R) + ","
            col_buf = col_buf + Str(col.G) + ","
            col_buf = col_buf + Str(col.B) + vbCrLf

            Me.pictColorSample.BackColor = col
            Me.txtMessages.AppendText(col_buf)
        End If
        bmp.Dispose()

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Me.txtMessages.Clear()
    End Sub

    ''' <summary>
    ''' Saves only while colour collection is on; the whole message box, the tagged R,G,B lines
    ''' included, is written as it stands, with .dat offered first.
    ''' </summary>
    Private Sub btnSaveText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveText.Click
        Dim fname As String

        If Me.chkColorCollect.Checked Then
            Me.SaveFileDialog1.InitialDirectory = "C:\Msdevstd\work"
            Me.SaveFileDialog1.Filter = "All files (*.*)|*.*|dat files (*.dat)|*.dat"
            Me.SaveFileDialog1.FilterIndex = 2
            Me.SaveFileDialog1.RestoreDirectory = True

            If Me.SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

            fname = SaveFileDialog1.FileName
            FileOpen(1, fname, OpenMode.Output)
            Print(1, Me.txtMessages.Text)
            FileClose(1)
        End If
    End Sub

    ''' <summary>
    ''' Swaps on every change of the box, whether it is checked or cleared, so two changes restore
    ''' the original names.
    ''' </summary>
    Private Sub chkSwapImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSwapImage.CheckedChanged
        Dim fname_buf As String
        fname_buf = img_fname_left
        img_fname_left = img_fname_right
        img_fname_right = fname_buf
        fname_buf = img_fname_left_bin
        img_fname_left_bin = img_fname_right_bin
        img_fname_right_bin = fname_buf
    End Sub

    ''' <summary>
    ''' Finds the horizontal shift of the right region that best matches the left region, either for
    ''' one region or for a row of regions scanned across the image.
    ''' </summary>
    Private Sub btnAreaMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAreaMatch.Click
        ' Holds one score per candidate shift (321 in all), so max_matchloop plus the X offset
        ' must not exceed 320.
        Dim result(0 To 320) As Long
        Dim match_pos As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim img_dist_min As Double = Val(txtMin_dist.Text)
        Dim img_dist_max As Double = Val(txtMax_dist.Text)
        Dim lcg_x As Double
        Dim lcg_y As Double
        Dim lcg_z As Double
        Dim matchloop As Integer
        Dim max_matchloop As Integer
        Dim str_message As String
        ' Before both images are read or captured there is nothing to match.
        If Me.picLeftCam.Image Is Nothing Or Me.picRightCam.Image Is Nothing Then Exit Sub
        If Me.chkLineRecog.Checked = True Then
            FileOpen(1, report_fname, OpenMode.Output)
            ' Line mode uses Values.ROI_X itself as the loop variable, stepping the left region
            ' from the right edge down to 48 in steps of 8 pixels and matching each position in
            ' turn.
            For Values.ROI_X = Values.IMG_SIZE_H - Values.ROI_width To 48 Step -8
                Values.ROI_Y_R = Values.ROI_Y + Val(txtDirectionOffset_Y.Text)
                ChangeROI_L(0)
                matchloop = 0
                ' Candidate right positions start at most IMG_SIZE_H-64 and otherwise at the left
                ' region's own X, and then move leftward to 0.
                If (Values.ROI_X > (Values.IMG_SIZE_H - 64)) Then
                    max_matchloop = Values.IMG_SIZE_H - 64
                Else
                    max_matchloop = Values.ROI_X
                End If
                For Values.ROI_X_R = (max_matchloop + Val(txtDirectionOffset_X.Text)) To 0 Step -1
                    ChangeROI_R(0)

                    result(matchloop) = 0
                    For j = 0 To 255
                        For i = 0 To 2
                            ' Sum of absolute differences over the 3 by 256 entries of the two
                            ' vectors; a lower sum is a closer match.
                            result(matchloop) = result(matchloop) + Math.Abs(vector_L(i, j) - vector_R(i, j))
                        Next i

                    Next j
                    matchloop = matchloop + 1
                Next Values.ROI_X_R

                match_pos = -1
                ' Only scores strictly below 196608 can be accepted; with a strict less-than, the
                ' first of several equal minima is kept.
                Dim r_max As Long = 98304 * 2
                For k = 0 To matchloop - 1
                    If result(k) < r_max Then
                        r_max = result(k)
                        match_pos = k
                    End If
                    ' Every score is written to the report, so the report mixes bare numbers with
                    ' position lines, and draw_objects plots only the position lines.
                    PrintLine(1, Format(result(k), ""))
                Next k
                If match_pos <> -1 Then
                    ' Index k was scored at start minus k, so the best shift is re-applied before
                    ' get_coordinate; for example, a start of 110 and k=20 give ROI_X_R = 90.
                    Values.ROI_X_R = max_matchloop - match_pos + Val(txtDirectionOffset_X.Text)
                    ChangeROI_R(0)
                    get_coordinate(lcg_x, lcg_y, lcg_z)
                    ' Positions are kept only when X lies strictly between the minimum and maximum
                    ' distances; the head text here must match what draw_objects and btnRun search
                    ' for.
                    If (lcg_x > img_dist_min) And (lcg_x < img_dist_max) Then
                        str_message = "対象の位置情報　　x_y_z," + Format(lcg_x, "#####0.0") + "," + Format(lcg_y, "#####0.0") + "," + Format(lcg_z, "#####0.0")
                        PrintLine(1, str_message)
                    Else
                        Me.txtMessages.AppendText("マッチ失敗" + vbCrLf)
                    End If
                End If
                ' Lets the window repaint and respond between regions of a long scan.
                My.Application.DoEvents()
            Next
            FileClose(1)
            draw_objects(report_fname)
        Else
            ' Single mode uses the current ROI_X and ROI_Y, and shows the result as text and on
            ' the radar instead of writing the report.
            Values.ROI_Y_R = Values.ROI_Y + Val(txtDirectionOffset_Y.Text)
            ChangeROI_L(0)
            matchloop = 0
            If (Values.ROI_X > (Values.IMG_SIZE_H - 64)) Then
                max_matchloop = Values.IMG_SIZE_H - 64
            Else
                max_matchloop = Values.ROI_X
            End If
            For Values.ROI_X_R = (max_matchloop + Val(txtDirectionOffset_X.Text)) To 0 Step -1
                ChangeROI_R(0)

                result(matchloop) = 0
                For j = 0 To 255
                    For i = 0 To 2
                        result(matchloop) = result(matchloop) + Math.Abs(vector_L(i, j) - vector_R(i, j))
                    Next i

                Next j
                matchloop = matchloop + 1
            Next Values.ROI_X_R

            match_pos = -1
            Dim r_max As Long = 98304 * 2
            For k = 0 To matchloop - 1
                If result(k) < r_max Then
                    r_max = result(k)
                    match_pos = k
                End If

            Next k
            If match_pos <> -1 Then
                Values.ROI_X_R = max_matchloop - match_pos + Val(txtDirectionOffset_X.Text)
                ChangeROI_R(0)
                get_coordinate(lcg_x, lcg_y, lcg_z)
                If (lcg_x > img_dist_min) And (lcg_x < img_dist_max) Then
                    Me.txtMessages.AppendText("＜＜ステレオマッチング結果＞＞" + vbCrLf)
                    Me.txtMessages.AppendText("X = " + Format(lcg_x, "#####0.0") + ", Y =" + Format(lcg_y, "#####0.0") + ", Z =" + Format(lcg_z, "#####0.0") + vbCrLf)
                    draw_objects2(lcg_x, lcg_y)
                Else
                    Me.txtMessages.AppendText("マッチ失敗" + vbCrLf)
                End If
            End If
            ' Shows the best score found, or 196608 when no candidate passed the threshold.
            Me.txtMessages.AppendText(vbCrLf + Format(r_max, "") + vbCrLf)
            My.Application.DoEvents()
        End If
    End Sub
    '******************************************************
    '*  名称　　: btnRun_Click()             |
    '------------------------------------------------------|
    '*  機能　　: 認識結果に基づきロボット走行を行う     |
    '*  方針　　: report_fname（認識結果テキスト）を捜査    |
    '*            直近の対象までを自動運転    |
    '******************************************************

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        ' Reads the report, takes the object with the smallest planar distance, and commands a
        ' turn and then a forward run toward it, stopping if frmJoint reports a running flag.
        Dim obj_dist As Double
        Dim min_x As Double
        Dim min_y As Double
        Dim turning As Double
        Dim forward As Double
        Dim ret(1) As Double
        Dim ret_turn0 As Integer
        Dim power_code As Integer
        Dim touch_abort As Integer
        Dim turn_r As Double
        Dim strbuf As String
        Dim line() As String
        Dim objx, objy, objz As Double

        ' Each check stops the run: a report from matching, the movement form shown, and an open
        ' serial port on frmMain must all be present.
        If File.Exists(report_fname) = False Then
            MsgBox("エラー！レポートファイルがありません。先に認識処理を行ってください。")
            Exit Sub
        End If
        If frmJoint.Visible = False Then
            MsgBox("先に「移動」フォームを表示してください")
            Exit Sub
        End If
        If frmMain.SerialPort1.IsOpen = False Then
            MsgBox("先に「接続」して下さい")
            Exit Sub
        End If
        obj_dist = 0.0
        Dim min_dist As Double = 999999
        Me.txtMessages.Clear()
        FileOpen(1, report_fname, OpenMode.Input)
        While Not EOF(1)
            strbuf = LineInput(1)

            line = strbuf.Split(",")

            If line(0) = "対象の位置情報　　x_y_z" Then
                objx = Val(line(1))
                objy = Val(line(2))
                objz = Val(line(3))
                ' Distance uses only x and y; z is read but does not affect the choice.
                obj_dist = Math.Pow(((objx ^ 2) + (objy ^ 2)), 0.5)
                If obj_dist < min_dist Then
                    min_dist = obj_dist
                    ' Coordinates are divided by 1000 before use; if the report has no position
                    ' line, both stay 0.
                    min_x = objx / 1000
                    min_y = objy / 1000
                    ' Only lines that set a new minimum are echoed, so the last line shown is the
                    ' chosen target.
                    Me.txtMessages.AppendText(strbuf + vbCrLf)
                End If
            End If

        End While
        FileClose(1)
        Me.txtMessages.Update()
        '当分はX方向には直進、Y方向には信地旋回を想定
        turn_r = turn_diameter_L2 / 2
        ' go_coo1 turns the target and the half turning diameter into the values turning and
        ' forward used below.
        go_coo1(min_x, min_y, turn_r, turning, ret, forward)
        touch_abort = 1
        power_code = 3
        Application.DoEvents()
        ' Turns smaller than PI/80 (2.25 degrees when read as radians) are skipped, and the robot
        ' goes straight ahead.
        If Abs(turning) > PI / 80 Then
            turn0(turning, power_code, touch_abort, ret_turn0, True)
            frmGPSTest.wait_running()
        End If
        ' A nonzero flg_running after the wait is taken as an obstacle stop, so the forward move
        ' is not attempted.
        If frmJoint.flg_running <> 0 Then
            MsgBox("障害物を検出しました。走行を中断します。")
            Exit Sub
        End If
        Application.DoEvents()
        ' Caps the run at 3, then shortens values from 2 up to but not including 3 by 1: 3.7
        ' becomes 3, 2.5 becomes 1.5, and 1.8 is unchanged.
        If forward > 3 Then forward = 3
        If (forward >= 2.0) And (forward < 3) Then forward = forward - 1
        If forward <> 0 Then
            go_foward(forward, power_code, touch_abort)
            frmGPSTest.wait_running()
        End If
        If frmJoint.flg_running <> 0 Then
            MsgBox("障害物を検出しました。走行を中断します。")
            Exit Sub
        End If
    End Sub

End Class
