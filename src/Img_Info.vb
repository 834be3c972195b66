''' <summary>
''' Holds an x and y range, five levels and an area count.
''' </summary>
Public Class Img_Info
    Public start_x As Integer
    Public end_x As Integer
    Public start_y As Integer
    Public end_y As Integer
    Public level(4) As Integer
    Public area_num As Integer
End Class
