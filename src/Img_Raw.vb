''' <summary>
''' Holds one working image and a 2-by-4 grid of saved copies.
''' </summary>
Public Class Img_Raw
    Public org(16400) As Byte
    Public buff(1, 3, 16400) As Byte
End Class
