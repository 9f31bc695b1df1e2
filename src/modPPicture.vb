Module modPPicture
    Public Function PaintPicture(ByVal picImageBase As PictureBox, ByVal picImageSopra As PictureBox, ByVal x As Integer, ByVal y As Integer, Optional ByVal pWidth As Single = 0.0, Optional ByVal pHeight As Single = 0.0) As Boolean
        ' Errors are ignored and True is still returned, so a missing overlay image just draws
        ' nothing.
        On Error Resume Next
        Dim myDraw As Drawing.Graphics 'Graphic
        Dim BmpData As Drawing.Bitmap 'Bitmap

        ': Crea un nuovo BitMap delle dimensioni della picture di base
        ' A base with no image gets a blank control-sized bitmap; otherwise its existing image is
        ' drawn on in place.
        If picImageBase.Image Is Nothing = True Then
            BmpData = New Bitmap(picImageBase.Width, picImageBase.Height) 'Carico le informazioni del bitmap
            picImageBase.Image = BmpData
        End If

        'Imposto il bitmap nel graphic, uguale alla picture picImageBase
        myDraw = Graphics.FromImage(picImageBase.Image)

        ': Graphic procede a disegnare picImageSopra sulla picImageBase
        If pWidth <> 0.0 And pHeight <> 0.0 Then
            ' Scaled only when both sizes are nonzero.
            myDraw.DrawImage(picImageSopra.Image, x, y, pWidth, pHeight)
        Else
            myDraw.DrawImage(picImageSopra.Image, x, y, picImageSopra.Image.Width, picImageSopra.Image.Height)
        End If
        myDraw.Dispose()

        Return True
    End Function
End Module
