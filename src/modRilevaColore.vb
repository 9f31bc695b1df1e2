Module modRilevaColore
    ''' <summary>
    ''' Averages pic's pixels over x1..x2 by y1..y2, and over x3..x4 by y3..y4 unless those are
    ''' all 0, ends included: a light area (mean of R, G and B 128 or more) gives Black, a dark
    ''' one White, so that what is drawn in that colour stands out.
    ''' </summary>
    Public Function RilevaColore(ByVal pic As PictureBox, ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal x3 As Integer, ByVal x4 As Integer, ByVal y3 As Integer, ByVal y4 As Integer) As Color
        Dim bmpSorgente As New Bitmap(pic.Image)
        Dim Aree(,) As Integer = {{x1, x2, y1, y2}, {x3, x4, y3, y4}}
        Dim Somma, Conta As Long
        Dim ColoreP As Color
        Dim a, x, y As Integer

        For a = 0 To 1
            If a = 1 And x3 = 0 And x4 = 0 And y3 = 0 And y4 = 0 Then Exit For
            For x = Aree(a, 0) To Aree(a, 1)
                For y = Aree(a, 2) To Aree(a, 3)
                    ColoreP = bmpSorgente.GetPixel(x, y)
                    Somma = Somma + ColoreP.R + ColoreP.G + ColoreP.B
                    Conta = Conta + 3
                Next
            Next
        Next
        bmpSorgente.Dispose()
        If Somma >= 128 * Conta Then Return Color.Black
        Return Color.White
    End Function
End Module
