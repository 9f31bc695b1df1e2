' Writes a small theme package: a multi-bitmap file of 24-bit bitmaps in the phone's layout,
' stored uncompressed in a release 6 SIS package under !:\system\skins\prova\.
Module TemaDiProva
    ''' <summary>
    ''' Each bitmap gets its own colour so that a pixel read from a preview shows which bitmap it
    ''' came from; the Base colours fill bitmaps 1 to 3 and the Altro ones bitmaps 8 to 10.
    ''' </summary>
    Public ReadOnly StatoBase As Color = Color.FromArgb(200, 200, 200)
    Public ReadOnly CentroBase As Color = Color.FromArgb(0, 0, 200)
    Public ReadOnly BarraBase As Color = Color.FromArgb(230, 230, 230)
    Public ReadOnly StatoAltro As Color = Color.FromArgb(30, 30, 90)
    Public ReadOnly CentroAltro As Color = Color.FromArgb(0, 100, 100)
    Public ReadOnly BarraAltro As Color = Color.FromArgb(40, 40, 40)
    Public ReadOnly Preferiti As Color = Color.FromArgb(250, 128, 0)
    Public ReadOnly Sprite As Color = Color.FromArgb(255, 0, 0)
    Public ReadOnly Sprite2 As Color = Color.FromArgb(128, 0, 128)

    Public Function Pixel(ByVal pic As PictureBox, ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(pic.Image, Bitmap).GetPixel(x, y)
    End Function

    ' A mask is white in its left half and black in the right one.
    Private Function Bmp(ByVal larghezza As Integer, ByVal altezza As Integer, ByVal colore As Color, Optional ByVal maschera As Boolean = False) As Byte()
        ' Rows are rounded up to whole 32-bit words: 176 pixels give 528 bytes, 12 give 36 and 51
        ' give 156 (153 rounded up).
        Dim riga As Integer = ((larghezza * 24 + 31) \ 32) * 4
        Dim dati(40 + riga * altezza - 1) As Byte
        ' Ten 32-bit fields: total length, 40 as the offset of the pixels, width, height, 24 bpp,
        ' 1 and 0 in fields 7 and 9, which is the "24/1/0" case that LeggiBitmap reads.
        Buffer.BlockCopy(New Integer() {dati.Length, 40, larghezza, altezza, 0, 0, 24, 1, 0, 0}, 0, dati, 0, 40)
        For y = 0 To altezza - 1
            For x = 0 To larghezza - 1
                Dim c As Color = If(maschera, If(x < larghezza \ 2, Color.White, Color.Black), colore)
                Dim p As Integer = 40 + y * riga + 3 * x
                ' Bytes go in blue, green, red order, the order LeggiBitmap takes them back in.
                dati(p) = c.B : dati(p + 1) = c.G : dati(p + 2) = c.R
            Next
        Next
        Return dati
    End Function

    Public Function ScriviTema(ByVal nomeMbm As String) As String
        Dim mbm As New MemoryStream, scrivi As New BinaryWriter(mbm)
        ' Eleven bitmaps in a fixed order, then three more sprite and mask pairs of 51 by 56 at
        ' the end.
        Dim bitmaps As New List(Of Byte()) From {
            Bmp(176, 44, StatoBase), Bmp(176, 144, CentroBase), Bmp(176, 20, BarraBase),
            Bmp(12, 29, Sprite), Bmp(12, 29, Nothing, True), Bmp(12, 29, Sprite), Bmp(12, 29, Nothing, True),
            Bmp(176, 44, StatoAltro), Bmp(176, 144, CentroAltro), Bmp(176, 20, BarraAltro), Bmp(167, 176, Preferiti)}
        For i = 1 To 3
            bitmaps.Add(Bmp(51, 56, Sprite2))
            bitmaps.Add(Bmp(51, 56, Nothing, True))
        Next
        Dim posizioni As New List(Of Integer)
        ' Twenty zero bytes of header; offset 16 is filled in with the trailer's position once
        ' that is known.
        scrivi.Write(New Byte(19) {})
        For Each b In bitmaps
            posizioni.Add(CInt(mbm.Position))
            scrivi.Write(b)
        Next
        ' The trailer holds the count, then each bitmap's offset, so bitmap i's offset is at
        ' trailer + 4 + 4i, where Bmconv looks for it.
        Dim trailer As Integer = CInt(mbm.Position)
        scrivi.Write(bitmaps.Count)
        posizioni.ForEach(Sub(p) scrivi.Write(p))
        mbm.Position = 16
        scrivi.Write(trailer)

        Dim nome As Byte() = Text.Encoding.ASCII.GetBytes("!:\system\skins\prova\" & nomeMbm)
        Dim sis As New MemoryStream, scriviSis As New BinaryWriter(sis)
        scriviSis.Write(New Byte(67) {})
        sis.Position = 4 : scriviSis.Write(&H10003A12)
        sis.Position = 18 : scriviSis.Write(CShort(1)) : scriviSis.Write(CShort(1))
        sis.Position = 36 : scriviSis.Write(CShort(8))
        sis.Position = 52 : scriviSis.Write(68)
        sis.Position = 68
        ' The name starts at 116 = 68 + 12 × 4, right after these twelve fields, and the
        ' multi-bitmap data follows it at 116 + the name's length.
        For Each campo In {0, 0, 0, 0, 0, nome.Length, 116, CInt(mbm.Length), 116 + nome.Length, CInt(mbm.Length), 0, 0}
            scriviSis.Write(campo)
        Next
        scriviSis.Write(nome)
        scriviSis.Write(mbm.ToArray())

        ' The package is named after the .mbm, for example ThemesE.sis in the temporary folder.
        Dim percorso As String = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(nomeMbm) & ".sis")
        File.WriteAllBytes(percorso, sis.ToArray())
        Return percorso
    End Function
End Module
