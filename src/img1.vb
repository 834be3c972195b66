' Turns the left and right camera regions of interest into a 3-D target position and into
' block-averaged colour samples. get_coordinate reads the ROI positions kept in Values and the
' direction offset typed on frmVision1, intersects the two cameras' sight lines, and returns X, Y
' and Z through its ByRef arguments. ChangeROI_L and ChangeROI_R each draw the ROI frame on their
' camera picture, pull the ROI back inside the picture, then sample it block by block into Values,
' drawing each block as a 2-pixel square in a preview window. Both write Values.vector and
' Values.vector_num, so whichever runs last decides those.
Option Explicit On 

Imports System.Drawing
Imports System.Drawing.Imaging
Public Class img1

    Public Shared Sub get_coordinate(ByRef target_X As Double, ByRef target_Y As Double, ByRef target_Z As Double)

        Dim dp1_X As Double '' display plane, left camera slope
        Dim dp2_X As Double '' display plane, right camera slope
        Dim obp1_X As Double '' object plane, left point
        Dim obp2_X As Double '' object plane, right point
        Dim line_Y As Double
        Dim counter As Integer
        Dim obp_X As Double = 140 '' object plane, width
        Dim dp_X As Double  '' display plane, middle point
        Dim focal As Double = 295


        dp_X = 200
        counter = 0
        ' Slope of the left sight line: pixels from the image centre to ROI_X, divided by the
        ' focal length in pixels; an ROI left of centre gives a positive slope.
        dp1_X = (-Values.ROI_X + Values.IMG_SIZE_H / 2) / focal
        obp1_X = obp_X / 2
        ' Same slope for the right camera, shifted by the form's direction offset; Val reads only
        ' a leading number from the text and gives 0 when there is none.
        dp2_X = (-Values.ROI_X_R + Val(frmVision1.txtDirectionOffset_X.Text) + Values.IMG_SIZE_H / 2) / focal
        obp2_X = -obp_X / 2


        ''' 視線ベクトル_X
        target_X = -(obp1_X - obp2_X) / (dp1_X - dp2_X)
        ' The sight lines are Y = dp1_X*X + 70 and Y = dp2_X*X - 70, and equating them gives
        ' target_X above: slopes 10/295 and -10/295 give -140*295/20 = -2065. Substituting into
        ' the left line gives Y. Equal slopes make the Double division return an infinite value
        ' instead of throwing.
        target_Y = dp1_X * target_X + obp1_X


        ''' y軸座標 y
        line_Y = Values.IMG_SIZE_V / 2 - Values.ROI_Y

        '''  y/x = y/x
        target_Z = line_Y / focal * target_X

    End Sub


    ''' <summary>
    ''' pen_type 0 draws a 1-pixel blue frame; any other value draws a 3-pixel red frame.
    ''' </summary>
    Public Shared Sub ChangeROI_L(ByVal pen_type As Integer)

        Dim x_num As Integer
        Dim y_num As Integer
        Dim point_num As Integer
        Dim pict As Graphics
        Dim bmp_L As Bitmap
        Dim pix_color As Color
        Dim cross_cod(1024) As String
        Dim sum_L As Integer
        Dim red_L As Integer
        Dim green_L As Integer
        Dim blue_L As Integer
        Dim blue_pen As Pen
        Dim red_pen As Pen
        Dim roi_x_L As Integer
        Dim roi_y_L As Integer
        Dim ddd(16) As String
        Dim x_L As Integer
        Dim y_L As Integer
        Dim ROI_X_counter As Integer
        Dim ROI_Y_counter As Integer
        Dim ROI_X_pos_counter As Double
        Dim ROI_Y_pos_counter As Double

        blue_pen = New Pen(Brushes.DeepSkyBlue)
        red_pen = New Pen(Brushes.Red)
        ' Needs picLeftCam to hold an image; GetPixel below reads this copy.
        bmp_L = New Bitmap(frmVision1.picLeftCam.Image)
        pict = frmVision1.picLeftCam.CreateGraphics
        roi_x_L = Values.ROI_X
        roi_y_L = Values.ROI_Y

        ' Refresh repaints the box, erasing the frame drawn by the previous call before the new
        ' frame goes on.
        frmVision1.picLeftCam.Refresh()
        '' 画面のクリア

        blue_pen.Width = 1
        red_pen.Width = 3

        ''' フレームの表示
        If pen_type = 0 Then
            pict.DrawRectangle(blue_pen, roi_x_L, roi_y_L, Values.ROI_width, Values.ROI_height)
        Else
            pict.DrawRectangle(red_pen, roi_x_L, roi_y_L, Values.ROI_width, Values.ROI_height)
        End If

        pict.Dispose()
        blue_pen.Dispose()
        red_pen.Dispose()


        x_num = 2
        y_num = 2

        ' Pulls the ROI back inside the picture with one pixel to spare: box width 320 and ROI
        ' width 64 move ROI_X to 255. The frame above was drawn from the position read before this
        ' step.
        If Values.ROI_X + Values.ROI_width > frmVision1.picLeftCam.Width Then
            Values.ROI_X = frmVision1.picLeftCam.Width - Values.ROI_width - 1
        End If

        If Values.ROI_Y + Values.ROI_height > frmVision1.picLeftCam.Height Then
            Values.ROI_Y = frmVision1.picLeftCam.Height - Values.ROI_height - 1

        End If

        pict = frmVision1.pictLeftWindow.CreateGraphics

        y_L = 0
        point_num = 0

        ''' ROI画像のヒストグラフ化
        For ROI_Y_counter = Values.ROI_Y To (Values.ROI_Y + Values.ROI_height - 1) Step CInt(Values.ROI_magni)

            x_L = 0
            ' Blocks are ROI_magni pixels square: a 64 by 64 ROI with ROI_magni 4 gives 16 by 16 =
            ' 256 blocks and a 32 by 32 preview.
            For ROI_X_counter = Values.ROI_X To (Values.ROI_X + Values.ROI_width - 1) Step CInt(Values.ROI_magni)
                ' Only the red channel is summed over the block.
                sum_L = 0
                ''' 変換乗数行う
                For ROI_Y_pos_counter = ROI_Y_counter To ROI_Y_counter + Values.ROI_magni - 1 Step 1
                    For ROI_X_pos_counter = ROI_X_counter To ROI_X_counter + Values.ROI_magni - 1 Step 1

                        ''' ROI候補部の選択
                        pix_color = bmp_L.GetPixel(ROI_X_pos_counter, ROI_Y_pos_counter)

                        sum_L = sum_L + pix_color.R

                        ' These three are overwritten for each pixel, so after the block they hold
                        ' its last, bottom-right pixel rather than an average.
                        red_L = pix_color.R

                        green_L = pix_color.G

                        blue_L = pix_color.B

                    Next
                Next


                ' Assigning the Double quotient to an Integer rounds it: red values summing to
                ' 1000 over 16 pixels give 62.5, stored as 62 by round-half-to-even.
                sum_L = sum_L / (Values.ROI_magni * Values.ROI_magni)
                ' Entries are indexed by block in row-major order: vector gets the mean red, and
                ' rows 0-2 of vector_L get the sampled colour.
                Values.vector(point_num) = sum_L
                Values.vector_L(0, point_num) = red_L
                Values.vector_L(1, point_num) = green_L
                Values.vector_L(2, point_num) = blue_L


                point_num = point_num + 1

                ' 色指定には色選択部の色を指定(draw,bmp,fillで色指定)
                Using block_brush As New SolidBrush(ColorTranslator.FromOle(RGB(red_L, green_L, blue_L)))
                    ' Paints the block in the preview with the sampled pixel's colour; RGB packs
                    ' it into the form FromOle expects.
                    pict.FillRectangle(block_brush, x_L, y_L, x_num, y_num)
                End Using
                x_L = x_L + x_num

            Next

            y_L = y_L + y_num
        Next

        ' Number of valid entries in vector and vector_L after this call.
        Values.vector_num = point_num

        pict.Dispose()
        bmp_L.Dispose()
    End Sub


    ''' <summary>
    ''' Mirrors ChangeROI_L for the right camera, using ROI_X_R, ROI_Y_R and the right picture
    ''' boxes; ROI size and ROI_magni are shared with the left side.
    ''' </summary>
    Public Shared Sub ChangeROI_R(ByVal pen_type As Integer)

        Dim x_num As Integer
        Dim y_num As Integer
        Dim point_num As Integer
        Dim pict As Graphics
        Dim bmp_R As Bitmap
        Dim pix_color As Color
        Dim cross_cod(1024) As String
        Dim sum_R As Integer
        Dim red_R As Integer
        Dim green_R As Integer
        Dim blue_R As Integer
        Dim blue_pen As Pen
        Dim red_pen As Pen
        Dim roi_x_R As Integer
        Dim roi_y_R As Integer
        Dim ddd(16) As String
        Dim x_R As Integer
        Dim y_R As Integer
        Dim ROI_X_counter As Integer
        Dim ROI_Y_counter As Integer
        Dim ROI_X_pos_counter As Double
        Dim ROI_Y_pos_counter As Double

        blue_pen = New Pen(Brushes.DeepSkyBlue)
        red_pen = New Pen(Brushes.Red)
        bmp_R = New Bitmap(frmVision1.picRightCam.Image)
        pict = frmVision1.picRightCam.CreateGraphics
        roi_x_R = Values.ROI_X_R
        roi_y_R = Values.ROI_Y_R

        frmVision1.picRightCam.Refresh()
        '' 画面のクリア

        blue_pen.Width = 1
        red_pen.Width = 3

        ''' フレームの表示
        If pen_type = 0 Then
            pict.DrawRectangle(blue_pen, roi_x_R, roi_y_R, Values.ROI_width, Values.ROI_height)
        Else
            pict.DrawRectangle(red_pen, roi_x_R, roi_y_R, Values.ROI_width, Values.ROI_height)
        End If

        pict.Dispose()
        blue_pen.Dispose()
        red_pen.Dispose()

        x_num = 2
        y_num = 2

        ' Same one-pixel-margin clamp as the left side, applied to the right ROI position.
        If Values.ROI_X_R + Values.ROI_width > frmVision1.picRightCam.Width Then
            Values.ROI_X_R = frmVision1.picRightCam.Width - Values.ROI_width - 1
        End If

        If Values.ROI_Y_R + Values.ROI_height > frmVision1.picRightCam.Height Then
            Values.ROI_Y_R = frmVision1.picRightCam.Height - Values.ROI_height - 1

        End If


        pict = frmVision1.pictRightWindow.CreateGraphics

        y_R = 0
        point_num = 0
        ''' ROI画像のヒストグラフ化
        For ROI_Y_counter = Values.ROI_Y_R To (Values.ROI_Y_R + Values.ROI_height - 1) Step CInt(Values.ROI_magni)

            x_R = 0
            For ROI_X_counter = Values.ROI_X_R To (Values.ROI_X_R + Values.ROI_width - 1) Step CInt(Values.ROI_magni)
                sum_R = 0
                ''' 変換乗数行う
                For ROI_Y_pos_counter = ROI_Y_counter To ROI_Y_counter + Values.ROI_magni - 1 Step 1
                    For ROI_X_pos_counter = ROI_X_counter To ROI_X_counter + Values.ROI_magni - 1 Step 1

                        ''' ROI候補部の選択
                        pix_color = bmp_R.GetPixel(ROI_X_pos_counter, ROI_Y_pos_counter)

                        sum_R = sum_R + pix_color.R

                        red_R = pix_color.R

                        green_R = pix_color.G

                        blue_R = pix_color.B


                    Next
                Next

                sum_R = sum_R / (Values.ROI_magni * Values.ROI_magni)
                ' Overwrites the entries the left side put in Values.vector; colours go to
                ' vector_R instead.
                Values.vector(point_num) = sum_R
                Values.vector_R(0, point_num) = red_R
                Values.vector_R(1, point_num) = green_R
                Values.vector_R(2, point_num) = blue_R

                point_num = point_num + 1

                ' 色指定には色選択部の色を指定(draw,bmp,fillで色指定)
                Using block_brush As New SolidBrush(ColorTranslator.FromOle(RGB(red_R, green_R, blue_R)))
                    pict.FillRectangle(block_brush, x_R, y_R, x_num, y_num)
                End Using
                x_R = x_R + x_num

            Next

            y_R = y_R + y_num
        Next

        Values.vector_num = point_num

        pict.Dispose()
        bmp_R.Dispose()

    End Sub

End Class
