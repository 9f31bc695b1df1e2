' Stand-in for the bitmap converter bmconv.exe of the phone's SDK, as Theme Viewer runs it:
' "bmconv /v <file.mbm>" lists a multi-bitmap file, whose fourth line ends with the number of
' bitmaps, and "bmconv <command file>" (words: /u, the .mbm, one .bmp path per bitmap) writes
' its bitmaps as Windows BMP files. Only uncompressed 1-bit, 8-bit grey, 16-bit (5-6-5) and
' 24-bit bitmaps are read.
Module Bmconv
    Function Main(ByVal args As String()) As Integer
        Try
            If args(0) = "/v" Then
                Dim mbm As Byte() = File.ReadAllBytes(args(1))
                Console.Write("bmconv stand-in" & vbCrLf & vbCrLf & "Multi-bitmap file " & args(1) & vbCrLf &
                              args(1) & " holds " & BitConverter.ToInt32(mbm, BitConverter.ToInt32(mbm, 16)) & " bitmaps" & vbCrLf)
            Else
                Dim words As String() = File.ReadAllText(args(0)).Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim mbm As Byte() = File.ReadAllBytes(words(1))
                Dim trailer As Integer = BitConverter.ToInt32(mbm, 16)
                For i As Integer = 0 To words.Length - 3
                    Dim bmp As Bitmap = LeggiBitmap(mbm, BitConverter.ToInt32(mbm, trailer + 4 + 4 * i))
                    bmp.Save(words(i + 2).Replace("\"c, Path.DirectorySeparatorChar), Imaging.ImageFormat.Bmp)
                Next
            End If
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("bmconv: " & ex.Message)
            Return 1
        End Try
    End Function

    ' A header of ten 32-bit fields, then the rows from the top, each padded to 32-bit words.
    Function LeggiBitmap(ByVal mbm As Byte(), ByVal header As Integer) As Bitmap
        Dim campo = Function(n As Integer) BitConverter.ToInt32(mbm, header + 4 * n)
        Dim larghezza As Integer = campo(2), altezza As Integer = campo(3), bpp As Integer = campo(6)
        Dim tipo As String = bpp & "/" & campo(7) & "/" & campo(9)
        If tipo <> "1/0/0" And tipo <> "8/0/0" And tipo <> "16/1/0" And tipo <> "24/1/0" Then
            Throw New InvalidDataException("bitmap of " & bpp & " bpp, colour " & campo(7) & ", compression " & campo(9) & " is not handled")
        End If
        Dim riga As Integer = ((larghezza * bpp + 31) \ 32) * 4
        Dim bmp As New Bitmap(larghezza, altezza, Imaging.PixelFormat.Format24bppRgb)
        For y As Integer = 0 To altezza - 1
            Dim p As Integer = header + campo(1) + y * riga
            For x As Integer = 0 To larghezza - 1
                Dim v As Integer
                Select Case bpp
                    Case 1
                        v = If((mbm(p + x \ 8) >> (x Mod 8) And 1) = 1, 255, 0)
                        bmp.SetPixel(x, y, Color.FromArgb(v, v, v))
                    Case 8
                        bmp.SetPixel(x, y, Color.FromArgb(mbm(p + x), mbm(p + x), mbm(p + x)))
                    Case 16
                        v = mbm(p + 2 * x) Or CInt(mbm(p + 2 * x + 1)) << 8
                        bmp.SetPixel(x, y, Color.FromArgb((v >> 11) * 255 \ 31, (v >> 5 And 63) * 255 \ 63, (v And 31) * 255 \ 31))
                    Case 24
                        bmp.SetPixel(x, y, Color.FromArgb(mbm(p + 3 * x + 2), mbm(p + 3 * x + 1), mbm(p + 3 * x)))
                End Select
            Next
        Next
        Return bmp
    End Function
End Module
