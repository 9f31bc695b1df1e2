''' <summary>
''' Recolors an image while keeping its transparency: every pixel of the base image with alpha above
''' zero is copied into a new bitmap with the given colour's RGB and its own alpha. Pixels with
''' alpha zero are never written, so they stay transparent in the new bitmap, which becomes the
''' target's image.
''' </summary>
Module modColora
    Public Function ColoraSeNonAlpha(ByVal picBase As PictureBox, ByVal picTarget As PictureBox, ByVal Colore As System.Drawing.Color) As Boolean
        Dim bmpOnRec As New Bitmap(picBase.Image)
        Dim bmpOut As New Bitmap(picBase.Image.Width, picBase.Image.Height)
        Dim ColoreP As Color
        Dim x, y As Integer

        For x = 0 To bmpOnRec.Width - 1
            For y = 0 To bmpOnRec.Height - 1
                ColoreP = bmpOnRec.GetPixel(x, y)
                ' For example, a pixel with alpha 128 and Colore red becomes (A=128, R=255, G=0,
                ' B=0).
                If ColoreP.A > 0 Then bmpOut.SetPixel(x, y, System.Drawing.Color.FromArgb(bmpOnRec.GetPixel(x, y).A, Colore.R, Colore.G, Colore.B))
            Next
        Next
        bmpOnRec.Dispose()
        picTarget.Image = bmpOut
        Return True
    End Function
End Module
