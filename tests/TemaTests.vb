''' <summary>
''' Drives EstraiTema with no package, a broken package and packages written by ScriviTema, then
''' checks the menus' state and the three preview boxes pixel by pixel.
''' </summary>
Public Class TemaTests
    <Fact>
    Public Sub EstraiTema_SenzaPacchetto_NonFaNulla()
        Assert.False(EstraiTema(""))
    End Sub

    ' An unpacker that fails ends the wait, and the failure gives back the menus without a preview to save.
    <Fact>
    Public Sub EstraiTema_PacchettoRotto_RiportaErrore()
        Dim rotto As String = Path.Combine(Path.GetTempPath(), "Rotto.sis")
        File.WriteAllText(rotto, "non è un pacchetto")

        Assert.False(EstraiTema(rotto))

        Dim frmMain = Theme_Viewer.My.MyProject.Forms.frmMain
        Assert.True(frmMain.FileToolStripMenuItem.Enabled)
        Assert.False(frmMain.SalvaAnteprimaToolStripMenuItem.Enabled)
    End Sub

    ' Bitmaps 1-5 go to picMenu and the others to picSchermo; ThemesE.mbm themes read the signal
    ' and battery masks inverted and show picSchermo, other themes show picMenu.
    <Theory>
    <InlineData("ThemesE.mbm")>
    <InlineData("Tema.mbm")>
    Public Sub EstraiTema_DisegnaLeTreAnteprime(ByVal nomeMbm As String)
        Dim ThemesE As Boolean = nomeMbm = "ThemesE.mbm"
        ' Options and language are loaded first, since the last checks compare the menu text with
        ' imgMn or imgSk.
        LeggiOpzioni()
        Linguaggio()

        Assert.True(EstraiTema(ScriviTema(nomeMbm)))

        Dim frmMain = Theme_Viewer.My.MyProject.Forms.frmMain
        Dim picMenu = frmMain.picMenu, picSchermo = frmMain.picSchermo, picStar = frmMain.picStar
        Dim principale = If(ThemesE, picSchermo, picMenu)
        ' Rows 10, 100 and 195 fall in bands 44, 144 and 20 pixels high, which together fill the
        ' 208 rows; ThemesE swaps which bar goes to which box.
        Assert.Equal(StatoBase.ToArgb(), Pixel(picMenu, 120, 10).ToArgb())
        Assert.Equal(CentroBase.ToArgb(), Pixel(picMenu, 120, 100).ToArgb())
        Assert.Equal(StatoAltro.ToArgb(), Pixel(picSchermo, 120, 10).ToArgb())
        Assert.Equal(CentroAltro.ToArgb(), Pixel(picSchermo, 120, 100).ToArgb())
        Assert.Equal(Preferiti.ToArgb(), Pixel(picStar, 88, 94).ToArgb())
        Assert.Equal(If(ThemesE, BarraBase, BarraAltro).ToArgb(), Pixel(picSchermo, 90, 195).ToArgb())
        Assert.Equal(If(ThemesE, BarraAltro, BarraBase).ToArgb(), Pixel(picMenu, 90, 195).ToArgb())
        Assert.Equal(BarraAltro.ToArgb(), Pixel(picStar, 90, 195).ToArgb())

        ' The 12-pixel sprite's mask is white for x 0 to 5, so x 2 shows the sprite, while
        ' inverted masks show it at x 9; on the right, the sprite at 164 shows it at 166, or at
        ' 172 when the masks are inverted.
        Assert.Equal(If(ThemesE, StatoBase, Sprite).ToArgb(), Pixel(picMenu, 2, 10).ToArgb())
        Assert.Equal(If(ThemesE, Sprite, StatoBase).ToArgb(), Pixel(picMenu, 9, 10).ToArgb())
        Assert.Equal(Sprite.ToArgb(), Pixel(principale, If(ThemesE, 172, 166), 10).ToArgb())
        Assert.Equal(Sprite2.ToArgb(), Pixel(principale, 30, 20).ToArgb())

        ' The text colour contrasts with its band: StatoBase has a mean of 200, so black, and
        ' StatoAltro a mean of 50, so white; the main box's bar is BarraBase (mean 230) in both
        ' cases, so black.
        Assert.Equal(Color.Black.ToArgb(), Pixel(picMenu, 3, 31).ToArgb())
        Assert.Equal(Color.White.ToArgb(), Pixel(picSchermo, 3, 31).ToArgb())
        Assert.Equal(If(ThemesE, Color.White, Color.Black).ToArgb(), Pixel(principale, 80, 35).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), Pixel(principale, 10, 197).ToArgb())

        Assert.True(frmMain.SalvaAnteprimaToolStripMenuItem.Enabled)
        Assert.True(frmMain.SalvaBaseLogoToolStripMenuItem.Enabled)
        Assert.Equal(If(ThemesE, imgMn, imgSk), frmMain.ImmagineMenuToolStripMenuItem.Text)
        Assert.Equal(Not ThemesE, frmMain.ImmagineMenuToolStripMenuItem.Checked)
    End Sub
End Class
