Public Class frmOpt
    Private Sub frmOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both combos are DropDownList, so LeggiOpzioni can only select a saved value once the
        ' lists below are filled.
        cmbType.Items.Clear() 'Rimuovo tutti gli elementi
        cmbLang.Items.Clear() 'Rimuovo tutti gli elementi

        'Carico i file delle lingue
        ListFolder(Application.StartupPath + "\Language")

        'Aggiungo le voci per la scelta del tipo di preview
        cmbType.Items.Add("BMP") '0
        cmbType.Items.Add("JPG") '1
        cmbType.Items.Add("GIF") '2
        cmbType.Items.Add("PNG") '3

        'Ora leggo le impostazioni attuali
        LeggiOpzioni()
    End Sub
    Private Sub ListFolder(ByVal root As String)
        Dim MyFiles() As String
        Dim tmpEl As String

        MyFiles = System.IO.Directory.GetFiles(root)

        'Carico lo elenco dei file nel ComboBox 
        For Each tmpEl In MyFiles
            ' Checks just the last three letters, ignoring case; subfolders are not listed.
            If LCase(Microsoft.VisualBasic.Right(tmpEl, 3)) = "ini" Then
                cmbLang.Items.Add(GetFileName(tmpEl))
            End If
        Next
    End Sub

    Function GetFileName(ByVal FullPath As String) As String
        Return modPreview.GetFileName(FullPath)
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Header first, then Lang, then Save: leggiINI reads values by position, skipping line
        ' one.
        System.IO.File.WriteAllText(Application.StartupPath + "\Settings.ini", "[OPTIONS]" + vbNewLine + "Lang=" + cmbLang.Text + vbNewLine + "Save=" + cmbType.Text)

        ' Must come before Linguaggio, which opens the file named by FileLingua.
        LeggiOpzioni() 'Leggo le opzioni

        Linguaggio() 'Carico le nuove impostazioni di lingua
        Me.Close()
    End Sub
End Class
