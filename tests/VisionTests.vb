Imports System.Drawing

''' <summary>The vision window against the capture stand-in, on the frames the plumbing makes: a red
''' square on grey, rows 100-139, at x 160-199 in the left camera's frame (h11c_right.bmp, which the
''' window shows on its left) and 120-159 in the right camera's (h11c_left.bmp).</summary>
Public Class VisionTests
    ''' <summary>
    ''' Report lines start with this text followed by ",x,y,z"; the tests build and search for lines
    ''' by it.
    ''' </summary>
    Private Const position_line As String = "対象の位置情報　　x_y_z"

    ''' <summary>
    ''' xUnit runs the constructor before each test: it copies both frames to the program's
    ''' Windows-style names in Work, clears the three options and loads the files, so every test
    ''' starts from the same images.
    ''' </summary>
    Public Sub New()
        For Each name As String In {"h11c_left.bmp", "h11c_right.bmp"}
            File.Copy(Path.Combine(Work, "frames", name), Path.Combine(Work, "C:\Msdevstd\work\" & name), True)
        Next
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                v.Visible = True
                v.chkColorCollect.Checked = False
                v.chkChangeROI.Checked = False
                v.chkSwapImage.Checked = False
                Click(v, "btnImgFileRead_Click")
            End Sub)
    End Sub

    ''' <summary>The shown pixel is the square's red, and opaque, so that the box shows it.</summary>
    Private Shared Function IsRed(ByVal box As PictureBox, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim c As Color = CType(box.Image, Bitmap).GetPixel(x, y)
        ' Red 220 at alpha 255 is the square's fill; grey or transparent pixels fail.
        Return c.R = 220 AndAlso c.A = 255
    End Function

    ''' <summary>A real click on the picture, through the X server, as the user's mouse gives it.</summary>
    Private Shared Sub ClickOn(ByVal box As PictureBox, ByVal x As Integer, ByVal y As Integer, ByVal done As Func(Of Boolean))
        Dim window As Form = box.FindForm()
        ' Raised, as X stacks a window where it was made and TopMost needs a window manager; then
        ' given time to be drawn on top before the click.
        window.BringToFront()
        Dim settle As Stopwatch = Stopwatch.StartNew()
        Do While settle.ElapsedMilliseconds < 700
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' Picture coordinates become screen coordinates, as xdotool moves the pointer on the
        ' screen.
        Dim p As Point = box.PointToScreen(New Point(x, y))
        Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " click 1")
        ' xdotool runs apart from the UI thread, so WaitFor pumps messages until the handler's
        ' effect shows.
        Assert.True(WaitFor(done, 10))
    End Sub

    <Fact>
    Public Sub Settings_are_loaded_and_kept()
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                ' These are the vision settings loaded from prisatec.ini.
                Assert.Equal({"0.15", "300", "3000", "32", "20000", "0"}, {v.txtColor_th.Text, v.txtMin_dist.Text, v.txtMax_dist.Text, v.txtMin_pixnum.Text, v.txtMax_pixnum.Text, v.txtLeft_cam_id.Text})
                v.txtMin_dist.Text = "400"
                Click(v, "btnCloseWindow_Click")
                ' Closing the window copies the box into Values.v_min_dist and hides the window;
                ' 300 is then stored back the same way.
                Assert.Equal(400.0, Values.v_min_dist)
                Assert.False(v.Visible)
                v.txtMin_dist.Text = "300"
                Click(v, "btnCloseWindow_Click")
            End Sub)
    End Sub

    <Fact>
    Public Sub Capture_shows_the_frames_and_the_report_and_can_be_repeated()
        ' report.txt in frames is the report the capture returns, with one object at 1000, 200, 0.
        File.WriteAllText(Path.Combine(Work, "frames", "report.txt"), position_line & ",1000.0,200.0,0.0" & vbCrLf)
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                v.chkSwitchImage.Checked = False
                For Each rename As Boolean In {False, True}
                    v.chkRenameFile.Checked = rename
                    ' The picture and messages are cleared each round so the wait only passes on
                    ' this capture's own output.
                    v.picLeftCam.Image = Nothing
                    v.txtMessages.Clear()
                    Click(v, "btnCapture1_Click")
                    Assert.True(WaitFor(Function() v.picLeftCam.Image IsNot Nothing AndAlso v.txtMessages.Text.Contains(position_line), 20))
                    ' The left box shows the square at x 160-199, so x 170 is red and 130 is not;
                    ' the right box shows it at 120-159.
                    Assert.True(IsRed(v.picLeftCam, 170, 120) AndAlso Not IsRed(v.picLeftCam, 130, 120))
                    Assert.True(IsRed(v.picRightCam, 130, 120) AndAlso Not IsRed(v.picRightCam, 170, 120))
                    ' The capture is only done once the request file is gone, and the next round
                    ' must not start before.
                    Assert.True(WaitFor(Function() Not File.Exists(v.req_fname), 5))
                Next
                ' The kept frame's name is the watched folder's path string and the date, one name here.
                Assert.NotEmpty(Directory.GetFiles(Work, "C:\Msdevstd\work\*_w7b_L.bmp"))
                v.chkRenameFile.Checked = False
            End Sub)
    End Sub

    <Fact>
    Public Sub Image_files_are_read_and_swapped()
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                Assert.True(IsRed(v.picLeftCam, 170, 120))
                v.chkSwapImage.Checked = True
                Click(v, "btnImgFileRead_Click")
                Assert.True(IsRed(v.picLeftCam, 130, 120) AndAlso IsRed(v.picRightCam, 170, 120))
                v.chkSwapImage.Checked = False
                Click(v, "btnImgFileRead_Click")
                Assert.True(IsRed(v.picLeftCam, 170, 120))
            End Sub)
    End Sub

    <Fact>
    Public Sub Clicks_before_any_image_do_nothing()
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                v.picLeftCam.Image = Nothing
                v.picRightCam.Image = Nothing
                ' With no image in either box, both clicks and the matching must leave no output.
                Click(v, "picLeftCam_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 170, 120, 0))
                Click(v, "picRightCam_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 170, 120, 0))
                v.txtMessages.Clear()
                Click(v, "btnAreaMatch_Click")
                Assert.Equal("", v.txtMessages.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Colour_samples_are_taken_and_saved()
        Dim saved As String = Path.Combine(Work, "samples.dat")
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                Click(v, "btnClear_Click")
                Assert.Equal("", v.txtMessages.Text)
                v.chkColorCollect.Checked = True
                ' Each sample is written as index, R, G, B: the left click lands on the red square
                ' and the right click at (20,20) on the grey.
                ClickOn(v.picLeftCam, 170, 120, Function() v.txtMessages.Text <> "")
                ClickOn(v.picRightCam, 20, 20, Function() v.txtMessages.Lines.Length > 2)
                Assert.Equal("0, 220, 0, 0" & vbCrLf & "1, 128, 128, 128" & vbCrLf, v.txtMessages.Text)
                ' Dialog_input makes the timer type this path into the save dialog and then press
                ' its Save button.
                Dialog_input = saved
                Click(v, "btnSaveText_Click")
                v.chkColorCollect.Checked = False
                Assert.Equal(v.txtMessages.Text, File.ReadAllText(saved))
            End Sub)
    End Sub

    <Fact>
    Public Sub ROI_is_chosen_by_a_click_and_matched_along_one_row()
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                v.chkChangeROI.Checked = True
                v.chkLineRecog.Checked = False
                ' A click at (198,120) puts the ROI's corner at (190,112), 8 pixels up and to the
                ' left.
                ClickOn(v.picLeftCam, 198, 120, Function() v.lblROI_XY.Text = "190, 112")
                v.chkChangeROI.Checked = False
                Assert.Equal(183, CInt(Values.ROI_X_R))
                Assert.Equal(256, Values.vector_num)
                v.txtMessages.Clear()
                Click(v, "btnAreaMatch_Click")
                ' The square's edge is 40 pixels apart in the two frames.
                Assert.Contains("＜＜ステレオマッチング結果＞＞", v.txtMessages.Text)
                Assert.Contains("X = 1251.5, Y =-57.3, Z =33.9", v.txtMessages.Text)
                ' The right ROI moves to 150 = 190 − 40, the square's shift between the two
                ' frames.
                Assert.Equal(150, CInt(Values.ROI_X_R))
                ' Past x 256 the candidates start at 256: a square at x 270 on the left and 228 on the
                ' right is matched as well, and the right ROI sits on it.
                For Each box As PictureBox In {v.picLeftCam, v.picRightCam}
                    Dim frame As New Bitmap(320, 240)
                    Using g As Graphics = Graphics.FromImage(frame)
                        g.Clear(Color.FromArgb(128, 128, 128))
                        ' Here the squares are 42 pixels apart, at x 270 on the left and 228 on
                        ' the right.
                        g.FillRectangle(New SolidBrush(Color.FromArgb(220, 0, 0)), If(box Is v.picLeftCam, 270, 228), 100, 40, 40)
                    End Using
                    box.Image = frame
                Next
                Values.ROI_X = 262
                v.txtMessages.Clear()
                Click(v, "btnAreaMatch_Click")
                Assert.Contains("X = 1180.0, Y =-338.0, Z =32.0", v.txtMessages.Text)
                ' The right ROI lands at 220 = 262 − 42.
                Assert.Equal(220, CInt(Values.ROI_X_R))
            End Sub)
    End Sub

    <Fact>
    Public Sub Whole_line_matching_writes_the_report()
        Run(Sub()
                Dim v As frmVision1 = Forms.frmVision1
                ' The ROI row 112 lies inside the square's rows 100-139.
                Values.ROI_Y = 112
                v.chkLineRecog.Checked = True
                Click(v, "btnAreaMatch_Click")
                v.chkLineRecog.Checked = False
                Assert.Contains(position_line & ",", v.txtMessages.Text)
            End Sub)
        ' The report is the Windows-named file inside Work, where the window writes its position
        ' lines.
        Assert.Contains(File.ReadAllLines(Path.Combine(Work, "C:\Msdevstd\work\report.txt")), Function(l) l.StartsWith(position_line & ","))
    End Sub

    <Fact>
    Public Sub Run_goes_to_the_nearest_object()
        Reset()
        Dim report As String = Path.Combine(Work, "C:\Msdevstd\work\report.txt")
        ' The report is deleted first, so the first Run has to stop with its error message.
        File.Delete(report)
        Messages.Clear()
        Run(Sub() Click(Forms.frmVision1, "btnRun_Click"))
        Assert.Contains("エラー！レポートファイルがありません。先に認識処理を行ってください。", Messages)
        ' Of the two objects, (1000,200) is the nearer, so the run has to choose it.
        File.WriteAllLines(report, {position_line & ",2000.0,500.0,0.0", position_line & ",1000.0,200.0,0.0"})
        Dim lines As List(Of String) = Sent(Sub() Click(Forms.frmVision1, "btnRun_Click"))
        Dim runs As List(Of String) = lines.Where(Function(l) l.StartsWith("1,")).ToList()
        Assert.Equal(2, runs.Count)
        Assert.StartsWith("1,1,", runs(0)) : Assert.EndsWith(",2005,1795", runs(0))
        ' The second run is straight ahead at the steering neutral of 1755.
        Assert.Equal("1,1,10,1755,1795", runs(1))
        ' The last line of the messages is the object that was chosen.
        Run(Sub() Assert.EndsWith(position_line & ",1000.0,200.0,0.0" & vbCrLf, Forms.frmVision1.txtMessages.Text))
    End Sub
End Class
