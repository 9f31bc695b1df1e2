''' <summary>
''' Cuts a fixed rectangle out of the source image, columns 65–161 and rows 2–26, and shows it as
''' the target's image.
''' </summary>
Module modLogo
    Public Function EstraiLogo(ByVal picSource As PictureBox, ByVal picTarget As PictureBox) As Boolean
        Dim Colore As Color
        Dim InizioX As Integer = 65
        Dim InizioY As Integer = 2
        Dim x, y As Integer
        Dim bmpSorgente, bmpLogo As Drawing.Bitmap
        Dim FineX As Integer = 161
        Dim FineY As Integer = 26

        bmpSorgente = New Bitmap(picSource.Image, picSource.Image.Width, picSource.Image.Height)
        ' 161−65+1 = 97 and 26−2+1 = 25, so each pixel lands at (x−65, y−2), from (0,0) to
        ' (96,24).
        bmpLogo = New Bitmap(97, 25)

        'Copio l'area del logo nel nuovo bitmap
        For x = InizioX To FineX
            For y = InizioY To FineY
                Colore = bmpSorgente.GetPixel(x, y)
                bmpLogo.SetPixel(x - InizioX, y - InizioY, Colore)
            Next
        Next
        bmpSorgente.Dispose()
        picTarget.Image = bmpLogo
        Return True
    End Function
End Module
