''' <summary>
''' Image store of lesson 45: one blank picture.
''' </summary>
Module mag_imm3
    Public PictureBox58 As New PictureBox With {.Image = New Bitmap(250, 450)}
End Module
