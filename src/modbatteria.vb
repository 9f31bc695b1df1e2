''' <summary>
''' Draws a small 7×8 outline icon in the given colour onto a picture box at (x, y). The pixels are
''' set in a fresh bitmap, and only those pixels become opaque. PaintPicture needs PictureBoxes, so
''' the bitmap goes into a temporary one, which is then disposed together with the bitmap.
''' </summary>
Module modBatteria
    Public Function creaBatteria(ByVal picDestinazione As System.Windows.Forms.PictureBox, ByVal colore As Color, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim picPuntoT As New PictureBox
        Dim BmpData As Drawing.Bitmap

        BmpData = New Bitmap(7, 8)

        ' Rows 0–1 form a narrow cap, rows 2–6 the side columns 1 and 5, and row 7 closes the
        ' bottom across columns 1–5.
        BmpData.SetPixel(2, 0, colore)
        BmpData.SetPixel(3, 0, colore)
        BmpData.SetPixel(4, 0, colore)

        BmpData.SetPixel(1, 1, colore)
        BmpData.SetPixel(2, 1, colore)
        BmpData.SetPixel(4, 1, colore)
        BmpData.SetPixel(5, 1, colore)

        BmpData.SetPixel(1, 2, colore)
        BmpData.SetPixel(5, 2, colore)

        BmpData.SetPixel(1, 3, colore)
        BmpData.SetPixel(5, 3, colore)

        BmpData.SetPixel(1, 4, colore)
        BmpData.SetPixel(5, 4, colore)

        BmpData.SetPixel(1, 5, colore)
        BmpData.SetPixel(5, 5, colore)

        BmpData.SetPixel(1, 6, colore)
        BmpData.SetPixel(5, 6, colore)

        BmpData.SetPixel(1, 7, colore)
        BmpData.SetPixel(2, 7, colore)
        BmpData.SetPixel(3, 7, colore)
        BmpData.SetPixel(4, 7, colore)
        BmpData.SetPixel(5, 7, colore)

        picPuntoT.Image = BmpData
        ' No size is passed, so PaintPicture draws the icon at its own 7×8 size.
        PaintPicture(picDestinazione, picPuntoT, x, y)
        picPuntoT.Dispose()
        BmpData.Dispose()
        Return True
    End Function
End Module
