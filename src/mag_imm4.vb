''' <summary>
''' Image store of lesson 45 (blank placeholder).
''' </summary>
Module mag_imm4
    Public PictureBox74 As New PictureBox With {.Image = New Bitmap(320, 490)}
End Module
