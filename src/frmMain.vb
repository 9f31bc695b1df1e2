' Manages the main viewer window, with a scratch Temp folder under the startup path that is
' emptied at load and deleted on close. A theme file comes from the first command-line argument or
' from the cdSIS dialog and is passed to EstraiTema. The picture boxes picSchermo, picMenu and
' picStar are shown one at a time, and three menu items keep their check marks in step with them.
' Saving a preview writes the picture box that is currently visible.
Imports System.IO

Public Class frmMain

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors are ignored, so a missing or locked Temp folder does not stop End, which ends the
        ' whole application.
        On Error Resume Next
        Directory.Delete(Application.StartupPath & "\Temp", True)
        End
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Any failing step is skipped silently, so a failed extraction still lets the form reach
        ' the default visibility settings below.
        On Error Resume Next

        LeggiOpzioni()
        Linguaggio()


        If Not Directory.Exists(Application.StartupPath & "\Temp") Then
            Directory.CreateDirectory(Application.StartupPath & "\Temp")
        Else
            ' An existing folder is deleted recursively and then recreated, so files left over
            ' from an earlier run are cleared before a theme is extracted.
            Directory.Delete(Application.StartupPath & "\Temp", True)
            Directory.CreateDirectory(Application.StartupPath & "\Temp")
        End If

        If My.Application.CommandLineArgs.Count <> 0 Then
            ' The form is shown before extraction so that picLoad can be seen while EstraiTema
            ' runs. Only the first argument is used.
            Me.Show()
            picLoad.Visible = True
            EstraiTema(My.Application.CommandLineArgs(0))
        End If

        ' These lines run whether or not a file was opened, so picSchermo is always the starting
        ' view.
        picMenu.Visible = False
        picStar.Visible = False
        picSchermo.Visible = True

        picLoad.Visible = False
        picLoad.Image = My.Resources.loading


    End Sub

    Private Sub ApriSISToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriSISToolStripMenuItem.Click

        cdSIS.Title = ChTema
        cdSIS.ShowDialog()
        ' Len returns 0 when the dialog is cancelled, which counts as False. FileName is cleared
        ' so the next dialog starts empty.
        If Len(cdSIS.FileName) Then
            EstraiTema(cdSIS.FileName)
            cdSIS.FileName = ""
        End If

    End Sub

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click
        On Error Resume Next
        Me.Close()
    End Sub

    Private Sub SalvaAnteprimaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaAnteprimaToolStripMenuItem.Click

        cdSave.Title = ChWhe
        cdSave.ShowDialog()
        If Len(cdSave.FileName) Then

            ' The visible boxes are checked in the order Schermo, Menu, Star. If none is visible,
            ' nothing is saved.
            If picSchermo.Visible = True Then
                picSchermo.Image.Save(cdSave.FileName, FormatoPreview)
            ElseIf picMenu.Visible = True Then
                picMenu.Image.Save(cdSave.FileName, FormatoPreview)
            ElseIf picStar.Visible = True Then
                picStar.Image.Save(cdSave.FileName, FormatoPreview)
            End If

            cdSave.FileName = ""
        End If

    End Sub

    Private Sub ImmagineSchermoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImmagineSchermoToolStripMenuItem.Click

        ' Clicking an item that is already checked does nothing, so these three handlers never
        ' leave every view unchecked.
        If ImmagineSchermoToolStripMenuItem.Checked = False Then
            ImmagineSchermoToolStripMenuItem.Checked = True
            ImmagineMenuToolStripMenuItem.Checked = False
            ImmaginePreferitiToolStripMenuItem.Checked = False
            picSchermo.Visible = True
            picMenu.Visible = False
            picStar.Visible = False
        End If

    End Sub

    Private Sub ImmagineMenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImmagineMenuToolStripMenuItem.Click

        If ImmagineMenuToolStripMenuItem.Checked = False Then
            ImmagineMenuToolStripMenuItem.Checked = True
            ImmagineSchermoToolStripMenuItem.Checked = False
            ImmaginePreferitiToolStripMenuItem.Checked = False
            picMenu.Visible = True
            picSchermo.Visible = False
            picStar.Visible = False
        End If

    End Sub

    Private Sub ImmaginePreferitiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImmaginePreferitiToolStripMenuItem.Click

        If ImmaginePreferitiToolStripMenuItem.Checked = False Then
            ImmaginePreferitiToolStripMenuItem.Checked = True
            ImmagineSchermoToolStripMenuItem.Checked = False
            ImmagineMenuToolStripMenuItem.Checked = False
            picStar.Visible = True
            picSchermo.Visible = False
            picMenu.Visible = False
        End If

    End Sub

    Private Sub InformazioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniToolStripMenuItem.Click
        MsgBox("Theme Viewer v2.1" & vbNewLine & vbNewLine & Createdby & " Lakeside Labs", MsgBoxStyle.Information)
    End Sub

    Private Sub SitoWebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SitoWebToolStripMenuItem.Click
        Process.Start("http://www.lakesidelabs.example")
    End Sub

    Private Sub OpzioniGeneraliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpzioniGeneraliToolStripMenuItem.Click
        frmOpt.ShowDialog()
    End Sub

    Private Sub SalvaBaseLogoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaBaseLogoToolStripMenuItem.Click

        Dim Pic As New PictureBox

        ' The ThemeEditor flag selects the source. When it is true, picSchermo is used; otherwise
        ' picMenu is used. EstraiLogo then fills the temporary Pic.
        If ThemeEditor Then
            EstraiLogo(picSchermo, Pic)
        Else
            EstraiLogo(picMenu, Pic)
        End If
        cdLogo.ShowDialog()
        If Len(cdLogo.FileName) Then
            ' No format is passed here, unlike the preview save, which uses FormatoPreview.
            Pic.Image.Save(cdLogo.FileName)
        End If
        ' FileName is cleared even after a cancel, so the dialog never reuses an earlier name.
        cdLogo.FileName = ""
    End Sub

End Class
