' Keeps the program's shared settings and working state in Shared fields, and loads and saves them
' as a comma-separated key,value settings file. inits must run first. It sets built-in defaults,
' then lets ini_fread override any keys found in the file, then copies the resulting neutral joint
' positions into the new and last arrays. ini_fwrite saves exactly the keys that ini_fread
' recognizes, so a saved file reloads to the same values. Both file routines use file number 1.
Option Explicit On 
Imports System.Math
Imports System.IO

Public Class Values

    Public Shared org_back_color As Color
    Public Shared active_button_color As Color
    Public Shared ini_fname As String

    ''' <summary>
    ''' These fields have no declared type, so they are Object holding the image size in pixels.
    ''' </summary>
    Public Shared IMG_SIZE_H = 320
    Public Shared IMG_SIZE_V = 240

    Public Shared ROI_width = 16
    Public Shared ROI_height = 16
    ''' <summary>
    ''' Centres the 16x16 region in the image: (320-16)/2 = 152 here and (240-16)/2 = 112 on the
    ''' next line; "/" makes both Doubles.
    ''' </summary>
    Public Shared ROI_X = (IMG_SIZE_H - ROI_width) / 2
    Public Shared ROI_Y = (IMG_SIZE_V - ROI_height) / 2


    ''' <summary>
    ''' The right-image region starts at the same centre as the left one.
    ''' </summary>
    Public Shared ROI_X_R = (IMG_SIZE_H - ROI_width) / 2
    Public Shared ROI_Y_R = (IMG_SIZE_V - ROI_height) / 2
    Public Shared ROI_magni As Double
    Public Shared ROI_vx As Double
    Public Shared ROI_vy As Double

    Public Shared vector_num As Integer
    ''' <summary>
    ''' vector holds 256 entries; vector_L and vector_R are 3 by 256 tables.
    ''' </summary>
    Public Shared vector(255) As Integer
    Public Shared vector_L(2, 255) As Integer
    Public Shared vector_R(2, 255) As Integer

    ''' <summary>
    ''' Eight joints, indexed 0 to 7. The org array holds neutral positions from the file or
    ''' defaults, and last and new start out equal to it.
    ''' </summary>
    Public Shared joint_data_org(7) As Integer
    Public Shared joint_data_last(7) As Integer
    Public Shared joint_data_new(7) As Integer
    Public Shared servo_min As Integer
    Public Shared servo_max As Integer

    Public Shared v_swap_image As Integer
    Public Shared v_min_pix_num As Integer
    Public Shared v_max_pix_num As Integer
    Public Shared v_left_cam_id As Integer
    Public Shared v_color_th As Double
    Public Shared v_min_dist As Double
    Public Shared v_max_dist As Double
    ''' <summary>
    ''' inits gives the turn parameters no default, so they stay 0 unless the file supplies them.
    ''' </summary>
    Public Shared turn_count_L1 As Double
    Public Shared turn_count_L2 As Double
    Public Shared turn_count_R1 As Double
    Public Shared turn_count_R2 As Double
    Public Shared turn_diameter_L1 As Double
    Public Shared turn_diameter_L2 As Double
    Public Shared turn_diameter_R1 As Double
    Public Shared turn_diameter_R2 As Double

    Public Shared Sub inits()
        Dim i As Integer
        ' ini_fread is an instance method even though it only touches shared fields, so a
        ' throwaway instance is needed to call it.
        Dim itmp As New Values

        ini_fname = "C:\Msdevstd\work\prisatec.ini"
        ' This reads the button's current colour, so frmMain's default instance must be usable
        ' when inits runs.
        org_back_color = frmMain.btnComSwitch.BackColor
        active_button_color = Color.YellowGreen
        ROI_vx = 0
        ROI_vy = 0
        ROI_magni = 1

        joint_data_org(0) = 1755
        joint_data_org(1) = 1870
        joint_data_org(2) = 1555
        joint_data_org(3) = 1720
        joint_data_org(4) = 1720
        joint_data_org(5) = 1720
        joint_data_org(6) = 1720
        joint_data_org(7) = 1720

        v_swap_image = 0
        v_color_th = 0.15
        v_min_dist = 300
        v_max_dist = 3000
        v_min_pix_num = 32
        v_max_pix_num = 20000
        v_left_cam_id = 0

        servo_max = 4150
        servo_min = 50
        ' The read comes after the defaults, so file values win and any key missing from the file
        ' keeps its default.
        itmp.ini_fread()
        ' The copy runs after the read, so new and last start from file values rather than the
        ' built-in ones.
        For i = 0 To 7
            joint_data_new(i) = joint_data_org(i)
            joint_data_last(i) = joint_data_org(i)
        Next i
    End Sub
    Private Sub ini_fread()
        Dim s As String
        Dim d0() As String
        Dim res As Boolean
        Dim i As Integer
        ' If the file is missing, a message box is shown and all defaults stand.
        res = File.Exists(ini_fname)
        If res Then
            FileOpen(1, ini_fname, OpenMode.Input)
            While Not EOF(1)
                s = LineInput(1)
                ' Only the first two comma-separated fields are used. Heading lines starting with
                ' "#" match no key and are passed over.
                d0 = s.Split(",")
                For i = 0 To 7
                    ' Builds the key for each joint, for example joint_data_org_3 when i is 3.
                    s = "joint_data_org_" & Format(i, "")
                    If d0(0) = s Then
                        ' Val reads the leading number, so "1720" gives 1720 and non-numeric text
                        ' gives 0.
                        joint_data_org(i) = Val(d0(1))
                        joint_data_last(i) = joint_data_org(i)
                    End If
                Next
                If d0(0) = "chkSwapImage" Then v_swap_image = Val(d0(1))

                If d0(0) = "frmVision1.txtColor_th" Then v_color_th = Val(d0(1))
                If d0(0) = "frmVision1.txtMin_dist" Then v_min_dist = Val(d0(1))
                If d0(0) = "frmVision1.txtMax_dist" Then v_max_dist = Val(d0(1))
                If d0(0) = "frmVision1.txtMin_pixnum" Then v_min_pix_num = Val(d0(1))
                If d0(0) = "frmVision1.txtMax_pixnum" Then v_max_pix_num = Val(d0(1))
                If d0(0) = "frmVision1.txtLeft_cam_id" Then v_left_cam_id = Val(d0(1))

                If d0(0) = "turn_count_L1" Then turn_count_L1 = Val(d0(1))
                If d0(0) = "turn_count_L2" Then turn_count_L2 = Val(d0(1))
                If d0(0) = "turn_count_R1" Then turn_count_R1 = Val(d0(1))
                If d0(0) = "turn_count_R2" Then turn_count_R2 = Val(d0(1))

                If d0(0) = "turn_diameter_L1" Then turn_diameter_L1 = Val(d0(1))
                If d0(0) = "turn_diameter_L2" Then turn_diameter_L2 = Val(d0(1))
                If d0(0) = "turn_diameter_R1" Then turn_diameter_R1 = Val(d0(1))
                If d0(0) = "turn_diameter_R2" Then turn_diameter_R2 = Val(d0(1))

            End While
            FileClose(1)
        Else
            MsgBox("prisatec.iniファイルが見つかりません。")
        End If

    End Sub
    Public Shared Sub ini_fwrite()
        Dim s As String
        Dim i As Integer
        ' Output mode replaces any existing contents of the file.
        FileOpen(1, ini_fname, OpenMode.Output)
        ' Heading lines start with "#" so the reader never treats them as settings.
        PrintLine(1, "#ＲＣサーボ中立位置")
        For i = 0 To 7
            ' Produces lines such as "joint_data_org_0,1755" with the default values.
            s = "joint_data_org_" & Format(i, "") & "," & _
                    Format(joint_data_org(i), "")
            PrintLine(1, s)
        Next
        PrintLine(1, "#イメージ表示の左右入れ替え")
        s = "chkSwapImage," & Format(v_swap_image, "")
        PrintLine(1, s)
        '
        PrintLine(1, "#認識パラメータ")
        s = "frmVision1.txtColor_th," & Format(v_color_th, "")
        PrintLine(1, s)
        s = "frmVision1.txtMin_dist," & Format(v_min_dist, "")
        PrintLine(1, s)
        s = "frmVision1.txtMax_dist," & Format(v_max_dist, "")
        PrintLine(1, s)
        s = "frmVision1.txtMin_pixnum," & Format(v_min_pix_num, "")
        PrintLine(1, s)
        s = "frmVision1.txtMax_pixnum," & Format(v_max_pix_num, "")
        PrintLine(1, s)
        s = "frmVision1.txtLeft_cam_id," & Format(v_left_cam_id, "")
        PrintLine(1, s)
        '
        PrintLine(1, "#旋回パラメーター")
        s = "turn_count_L1," & Format(turn_count_L1, "")
        PrintLine(1, s)
        s = "turn_count_L2," & Format(turn_count_L2, "")
        PrintLine(1, s)
        s = "turn_count_R1," & Format(turn_count_R1, "")
        PrintLine(1, s)
        s = "turn_count_R2," & Format(turn_count_R2, "")
        PrintLine(1, s)
        '
        s = "turn_diameter_L1," & Format(turn_diameter_L1, "")
        PrintLine(1, s)
        s = "turn_diameter_L2," & Format(turn_diameter_L2, "")
        PrintLine(1, s)
        s = "turn_diameter_R1," & Format(turn_diameter_R1, "")
        PrintLine(1, s)
        s = "turn_diameter_R2," & Format(turn_diameter_R2, "")
        PrintLine(1, s)
        '
        FileClose(1)
    End Sub
End Class
