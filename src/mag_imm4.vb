''' <summary>
''' Image store of lesson 45: one blank picture.
''' </summary>
Module mag_imm4
    Public PictureBox74 As New PictureBox With {.Image = New Bitmap(320, 490)}
End Module
