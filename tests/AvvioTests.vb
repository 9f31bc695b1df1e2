' The program's forms and Settings.ini are shared, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class AvvioTests
    ''' <summary>
    ''' Settings.ini sits beside the program, the same file the options form writes.
    ''' </summary>
    Private ReadOnly Impostazioni As String = Path.Combine(Application.StartupPath, "Settings.ini")

    <Fact>
    Public Sub Avvio_LeggeImpostazioniELingua()
        ' The options are read before the language is applied; the assertions expect Italian menu
        ' texts and PNG as both the save format and the dialog filter.
        LeggiOpzioni()
        Linguaggio()

        Dim frmMain = Theme_Viewer.My.MyProject.Forms.frmMain
        Assert.Equal("Apri SIS", frmMain.ApriSISToolStripMenuItem.Text)
        Assert.Equal("Esci", frmMain.EsciToolStripMenuItem.Text)
        Assert.Equal(Imaging.ImageFormat.Png, FormatoPreview)
        Assert.Equal("PNG Images|*.png", frmMain.cdSave.Filter)
    End Sub

    <Fact>
    Public Sub OkDelleOpzioni_ScriveImpostazioniEApplicaInglese()
        ' The OK button rewrites Settings.ini, and the other tests read it, so its text is put
        ' back in Finally even when an assertion fails.
        Dim originale As String = File.ReadAllText(Impostazioni)
        Try
            Dim frmOpt = Theme_Viewer.My.MyProject.Forms.frmOpt
            frmOpt.Show()
            Assert.True(frmOpt.cmbLang.Items.Contains("English.ini"))
            frmOpt.cmbLang.SelectedItem = "English.ini"
            frmOpt.cmbType.SelectedItem = "JPG"
            frmOpt.cmdOK.PerformClick()

            Dim frmMain = Theme_Viewer.My.MyProject.Forms.frmMain
            ' The file is written whole: the section, then the two keys, separated by vbNewLine
            ' and with no newline at the end.
            Assert.Equal("[OPTIONS]" & vbNewLine & "Lang=English.ini" & vbNewLine & "Save=JPG", File.ReadAllText(Impostazioni))
            Assert.Equal("Exit", frmMain.EsciToolStripMenuItem.Text)
            Assert.Equal(Imaging.ImageFormat.Jpeg, FormatoPreview)
            Assert.Equal("Jpeg Images|*.jpg", frmMain.cdSave.Filter)
        Finally
            File.WriteAllText(Impostazioni, originale)
        End Try
    End Sub
End Class
