''' <summary>
''' Draws a small 7×8 icon in the given colour onto a picture box at (x, y). It uses the same steps
''' as creaBatteria: the pixels are set in a transparent bitmap, handed to PaintPicture through a
''' temporary PictureBox, and both are disposed afterwards.
''' </summary>
Module modCampo
    Public Function creaCampo(ByVal picDestinazione As System.Windows.Forms.PictureBox, ByVal Colore As Color, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim picPuntoT As New PictureBox
        Dim BmpData As Drawing.Bitmap
        BmpData = New Bitmap(7, 8)

        ' Row 0 is full width, rows 1–3 narrow towards column 3, and rows 4–7 form a single stem
        ' in column 3.
        BmpData.SetPixel(0, 0, Colore)
        BmpData.SetPixel(1, 0, Colore)
        BmpData.SetPixel(2, 0, Colore)
        BmpData.SetPixel(3, 0, Colore)
        BmpData.SetPixel(4, 0, Colore)
        BmpData.SetPixel(5, 0, Colore)
        BmpData.SetPixel(6, 0, Colore)

        BmpData.SetPixel(0, 1, Colore)
        BmpData.SetPixel(3, 1, Colore)
        BmpData.SetPixel(6, 1, Colore)

        BmpData.SetPixel(1, 2, Colore)
        BmpData.SetPixel(3, 2, Colore)
        BmpData.SetPixel(5, 2, Colore)

        BmpData.SetPixel(2, 3, Colore)
        BmpData.SetPixel(3, 3, Colore)
        BmpData.SetPixel(4, 3, Colore)

        BmpData.SetPixel(3, 4, Colore)

        BmpData.SetPixel(3, 5, Colore)

        BmpData.SetPixel(3, 6, Colore)

        BmpData.SetPixel(3, 7, Colore)

        picPuntoT.Image = BmpData
        PaintPicture(picDestinazione, picPuntoT, x, y)
        picPuntoT.Dispose()
        BmpData.Dispose()

        Return True
    End Function
End Module
