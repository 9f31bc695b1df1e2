Module modScontorna
    ''' <summary>
    ''' Draws picImage's sprite on picTarget's image with its top-left at (x, y), through the mask
    ''' in picMask: white shows the sprite, black hides it and greys blend, the mask pixel's
    ''' brightness being the opacity. Inverti reads the mask the other way round.
    ''' </summary>
    Public Function Scontorna(ByVal Inverti As Boolean, ByVal picImage As PictureBox, ByVal picMask As PictureBox, ByVal picTarget As PictureBox, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim picScontornata As New PictureBox
        Dim bmpSprite As New Bitmap(picImage.Image)
        Dim bmpMaschera As New Bitmap(picMask.Image)
        Dim bmpOut As New Bitmap(bmpSprite.Width, bmpSprite.Height)
        Dim ColoreP, ColoreM As Color
        Dim Opacita As Integer
        Dim i, j As Integer

        For i = 0 To bmpSprite.Width - 1
            For j = 0 To bmpSprite.Height - 1
                ColoreP = bmpSprite.GetPixel(i, j)
                ColoreM = bmpMaschera.GetPixel(i, j)
                Opacita = (CInt(ColoreM.R) + ColoreM.G + ColoreM.B) \ 3
                If Inverti Then Opacita = 255 - Opacita
                bmpOut.SetPixel(i, j, Color.FromArgb(Opacita, ColoreP.R, ColoreP.G, ColoreP.B))
            Next
        Next
        bmpSprite.Dispose()
        bmpMaschera.Dispose()
        picScontornata.Image = bmpOut
        PaintPicture(picTarget, picScontornata, x, y)
        picScontornata.Dispose()
        bmpOut.Dispose()
        Return True
    End Function
End Module
