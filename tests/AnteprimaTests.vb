''' <summary>
''' Checks three preview helpers on small bitmaps built in memory: how Scontorna lays a sprite
''' through its mask onto a target, which contrasting colour RilevaColore picks, and which rectangle
''' EstraiLogo copies. Each test builds PictureBoxes with Immagine and reads pixels back through
''' Pixel.
''' </summary>
Public Class AnteprimaTests
    Private Shared Function Immagine(ByVal larghezza As Integer, ByVal altezza As Integer, ByVal colore As Color) As PictureBox
        Dim bmp As New Bitmap(larghezza, altezza)
        Graphics.FromImage(bmp).Clear(colore)
        Return New PictureBox With {.Image = bmp}
    End Function

    <Fact>
    Public Sub Scontorna_LaMascheraMostraNascondeEFonde()
        Dim sprite = Immagine(3, 1, Color.Red)
        Dim maschera = Immagine(3, 1, Color.Black)
        CType(maschera.Image, Bitmap).SetPixel(0, 0, Color.White)
        CType(maschera.Image, Bitmap).SetPixel(2, 0, Color.FromArgb(128, 128, 128))

        ' The mask's three columns give opacities 255, 0 and 128, so at (4,5) the sprite is opaque
        ' red, at (5,5) the blue target is left as it was, and at (6,5) red and blue are expected
        ' to come out at about half each.
        Dim diritta = Immagine(10, 10, Color.Blue)
        Assert.True(Scontorna(False, sprite, maschera, diritta, 4, 5))
        Assert.Equal(Color.Red.ToArgb(), Pixel(diritta, 4, 5).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), Pixel(diritta, 5, 5).ToArgb())
        Assert.InRange(Pixel(diritta, 6, 5).R, 120, 135)
        Assert.InRange(Pixel(diritta, 6, 5).B, 120, 135)
        Assert.Equal(Color.Blue.ToArgb(), Pixel(diritta, 3, 5).ToArgb())

        ' Inverted, column 0 gets opacity 255 - 255 = 0 and column 1 gets 255 - 0 = 255, so red
        ' and blue swap places.
        Dim rovescia = Immagine(10, 10, Color.Blue)
        Scontorna(True, sprite, maschera, rovescia, 4, 5)
        Assert.Equal(Color.Blue.ToArgb(), Pixel(rovescia, 4, 5).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), Pixel(rovescia, 5, 5).ToArgb())
    End Sub

    <Fact>
    Public Sub RilevaColore_ContrastaLaMediaDelleAree()
        Dim pic = Immagine(10, 10, Color.White)
        CType(pic.Image, Bitmap).SetPixel(0, 0, Color.Black)
        CType(pic.Image, Bitmap).SetPixel(1, 1, Color.Black)

        ' The area (5,5) is white alone, a mean of 255, so Black; adding (1,1) gives Somma 765 + 0
        ' = 765 against 128 × 6 = 768, so White.
        Assert.Equal(Color.Black, RilevaColore(pic, 5, 5, 5, 5, 0, 0, 0, 0))
        Assert.Equal(Color.White, RilevaColore(pic, 5, 5, 5, 5, 1, 1, 1, 1))
    End Sub

    <Fact>
    Public Sub EstraiLogo_PrendeLAreaDelLogo()
        Dim anteprima = Immagine(176, 208, Color.Black)
        ' Each pixel's red and green hold its own x and y, so the logo's corner colours show the
        ' copied rectangle: x 65 to 161 and y 2 to 26, which is 97 by 25.
        For x = 0 To 175
            For y = 0 To 207
                CType(anteprima.Image, Bitmap).SetPixel(x, y, Color.FromArgb(x, y, 0))
            Next
        Next
        Dim logo As New PictureBox

        EstraiLogo(anteprima, logo)

        Assert.Equal(New Size(97, 25), logo.Image.Size)
        Assert.Equal(Color.FromArgb(65, 2, 0).ToArgb(), Pixel(logo, 0, 0).ToArgb())
        Assert.Equal(Color.FromArgb(161, 26, 0).ToArgb(), Pixel(logo, 96, 24).ToArgb())
    End Sub
End Class
