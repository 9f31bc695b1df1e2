''' <summary>
''' Unpacks a SIS theme package into a Temp folder under the startup path, extracts its MBM bitmaps
''' with external tools, and composes preview images onto frmMain's picture boxes. EstraiTema drives
''' the whole sequence. It runs a Java SIS unpacker, uses ListFolder to set mbmPath and mbmName,
''' runs bmconv once to list the bitmaps (EstraiNum reads the count from its log) and once to
''' extract them, then feeds each bitmap to dBMP. dBMP sorts each bitmap by its pixel size: it
''' either paints it straight onto a picture box or queues its path in lista or lista2, and
''' EstraiTema later loads those paths in sprite/mask pairs. The module fields ThemeEditor and
''' baseBarra must be set before each dBMP call, because they decide which boxes receive the 176x20
''' bars.
''' </summary>
Module modPreview
    ''' <summary>
    ''' Set by ListFolder to the full path of the last .mbm file found under Temp; EstraiTema copies
    ''' it into Temp's root.
    ''' </summary>
    Public mbmPath As String 'Percorso generico verso la cartella del tema
    ''' <summary>
    ''' File name part of mbmPath; used as a bare name in the bmconv scripts and compared against
    ''' "ThemesE.mbm".
    ''' </summary>
    Public mbmName As String 'Nome generico del contenitore immagini del tema
    ''' <summary>
    ''' True only when mbmName is exactly "ThemesE.mbm" (case-sensitive); it swaps the roles of
    ''' picSchermo and picMenu throughout.
    ''' </summary>
    Public ThemeEditor As Boolean 'Editor di temi ???
    ''' <summary>
    ''' Set True while dBMP handles images 1 to 5 and False for image 6 onward; only dBMP's 176x20
    ''' branch reads it.
    ''' </summary>
    Public baseBarra As Boolean
#Region "Estrazione contenuto SIS"
    ''' <summary>
    ''' Returns True only if every step completes; any runtime error jumps to Errore and the
    ''' function returns the default False.
    ''' </summary>
    Public Function EstraiTema(ByVal SisName As String) As Boolean
        On Error GoTo Errore
        Dim unsis As New Process
        Dim scanmbm As New Process
        Dim extractmbm As New Process
        Dim PicBox1 As New PictureBox 'Usato per creare la mascherina da applicare
        Dim PicBox As New PictureBox 'Usato localmente per bitblt e caricamento immagine principale
        Dim P As Integer
        Dim tc As Color

        ' An empty name returns False before any UI or folder is touched.
        If Len(SisName) = 0 Then Exit Function

        frmMain.picSchermo.Visible = True
        frmMain.picMenu.Visible = False
        frmMain.picStar.Visible = False
        frmMain.picSchermo.Image = Nothing
        frmMain.picStar.Image = Nothing
        frmMain.picMenu.Image = Nothing
        frmMain.SalvaAnteprimaToolStripMenuItem.Enabled = False

        frmMain.lblAction.Visible = True
        frmMain.picLoad.Visible = True

        frmMain.picIMG.Image = Nothing
        frmMain.picMASK.Image = Nothing

        frmMain.lista.Items.Clear()
        frmMain.lista2.Items.Clear()
        ' Images loaded with Image.FromFile keep their file open until disposed, so they are
        ' released here before Temp is deleted below.
        frmMain.picSprites.Image?.Dispose()
        frmMain.picMaskera.Image?.Dispose()
        frmMain.picSprites.Image = Nothing
        frmMain.picMaskera.Image = Nothing
        PicBox1.Image = Nothing
        PicBox.Image = Nothing

        frmMain.ImmagineSchermoToolStripMenuItem.Checked = True
        frmMain.ImmaginePreferitiToolStripMenuItem.Checked = False
        frmMain.ImmagineMenuToolStripMenuItem.Checked = False

        frmMain.SalvaBaseLogoToolStripMenuItem.Enabled = False

        ' Temp is always recreated empty so that leftover marker files such as end.log or fine.log
        ' cannot end the wait loops early.
        If IO.Directory.Exists(Application.StartupPath & "\Temp") = False Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        Else
            IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        End If

        frmMain.FileToolStripMenuItem.Enabled = False
        frmMain.OpzioniToolStripMenuItem.Enabled = False
        frmMain.AiutoToolStripMenuItem.Enabled = False

#Region "Processo preSis"
        frmMain.lblAction.Text = modLingua.loadSIS

        If IO.Directory.Exists(Application.StartupPath & "\Temp\altro") = True Then
            IO.Directory.Delete(Application.StartupPath & "\Temp\altro")
        End If

        If IO.Directory.Exists(Application.StartupPath & "\Temp\base") = True Then
            IO.Directory.Delete(Application.StartupPath & "\Temp\base")
        End If

        ' The unpacker jar is written from resources; the batch runs its sis.Main class with the
        ' SIS path and an empty quoted second argument, and % is doubled because cmd treats % as a
        ' variable marker in batch files.
        IO.File.WriteAllBytes(Application.StartupPath & "\Temp\sis.jar", My.Resources.sis)

        frmMain.lblAction.Text = modLingua.estSIS

        IO.File.WriteAllText(Application.StartupPath & "\Temp\unsis.bat", "@echo off" & vbNewLine & _
                                  "java -cp " & Chr(34) & "sis.jar" & Chr(34) & " sis.Main " & Chr(34) & Replace(SisName, "%", "%%") & Chr(34) & " " & Chr(34) & Chr(34) & vbNewLine & _
                                  "pause")
        unsis.StartInfo.FileName = "cmd"
        unsis.StartInfo.Arguments = "/c unsis.bat"
        unsis.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        unsis.StartInfo.UseShellExecute = True
        unsis.StartInfo.WorkingDirectory = Application.StartupPath & "\Temp"
        unsis.Start()

        ' Continues once a "system" folder appears under Temp or the unpacker process exits,
        ' whichever comes first; DoEvents keeps the form responsive meanwhile.
        Do Until IO.Directory.Exists(Application.StartupPath & "\Temp\system") = True Or unsis.HasExited
            Application.DoEvents()
        Loop

        frmMain.lblAction.Text = modLingua.rFolder

        ' Deletes at most one file per pass and leaves only when neither the batch nor the jar
        ' exists.
        Do
            If IO.File.Exists(Application.StartupPath & "\Temp\unsis.bat") Then
                Kill(Application.StartupPath & "\Temp\unsis.bat")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\sis.jar") Then
                Kill(Application.StartupPath & "\Temp\sis.jar")
            Else
                Exit Do
            End If
            Application.DoEvents()
        Loop

        frmMain.lblAction.Text = modLingua.sFolder
#End Region

        ' Veriamo di avere in 'mbmName' il nome tema

        ListFolder(Application.StartupPath & "\Temp")
        ' The MBM is copied to Temp's root so that the bmconv scripts, run with Temp as working
        ' directory, can refer to it by bare name before the unpacked tree is removed.
        FileCopy(mbmPath, Application.StartupPath & "\Temp\" & mbmName)

        Do Until IO.Directory.Exists(Application.StartupPath & "\Temp\system") = False
            IO.Directory.Delete(Application.StartupPath & "\Temp\system", True)
            Application.DoEvents()
        Loop

#Region "Processo MBM"
        frmMain.lblAction.Text = modLingua.loadMBM

        ' Cacciamo il tool di estrazione in cartella "Temp"
        IO.File.WriteAllBytes(Application.StartupPath & "\Temp\bmconv.exe", My.Resources.bmconv)


        ' Cacciamo il codice batch per lo scan
        Dim scanBat = Application.StartupPath & "\Temp\scan.bat"
        ' bmconv /v writes its listing to temp.log, and end.log is written afterwards as a
        ' completion marker; polling end.log ensures temp.log is complete before it is read.
        IO.File.WriteAllText(scanBat, "cd " & Chr(34) & Application.StartupPath & "\Temp" & Chr(34) & vbNewLine & "bmconv /v " & Chr(34) & Replace(mbmName, "%", "%%") & Chr(34) & " > temp.log" & vbNewLine & "echo " & Chr(34) & "done" & Chr(34) & " > end.log")

        ' Ora Eseguiamo lo scan del contenuto MBM
        scanmbm.StartInfo.FileName = "cmd"
        scanmbm.StartInfo.Arguments = "/c scan.bat"
        scanmbm.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        scanmbm.StartInfo.UseShellExecute = True
        scanmbm.StartInfo.WorkingDirectory = Application.StartupPath & "\Temp"
        scanmbm.Start()

        Do Until IO.File.Exists(Application.StartupPath & "\Temp\end.log")
            Application.DoEvents()
        Loop

        ' Passiamo ad analizzare l'output del tool
        Dim ToolLog As String, ToolLogLines() As String, mbmQta As Integer

        ToolLog = IO.File.ReadAllText(Application.StartupPath & "\Temp\temp.log")

        ToolLogLines = Split(ToolLog, vbNewLine) ' Ora abbiamo la linea giusta

        ' Only the fourth line of the listing (index 3) is used; EstraiNum returns a word from it,
        ' and CInt raises an error that leads to Errore if that word is not numeric.
        mbmQta = CInt(EstraiNum(ToolLogLines(3)))
        ' In mbmQta è presente il numero di componenti presenti nel tema

        ' Facciamo le due cartelline
        IO.Directory.CreateDirectory(Application.StartupPath & "\Temp\base")
        IO.Directory.CreateDirectory(Application.StartupPath & "\Temp\altro")

        ' Ora Prepariamoci per l'estrazione
        Dim estrazione As String = "/u " & mbmName & vbNewLine
        ' Builds a bmconv script that starts with "/u <mbmName>" and lists one output file per
        ' bitmap; for mbmQta = 7 it lists base\img1.bmp to base\img5.bmp, then altro\img6.bmp and
        ' altro\img7.bmp.
        For P = 1 To mbmQta
            If P <= 5 Then
                estrazione = estrazione & "base\img" & P & ".bmp" & vbNewLine
            Else
                estrazione = estrazione & "altro\img" & P & ".bmp" & vbNewLine
            End If
        Next P

        ' Creiamo il file di lavoro
        IO.File.WriteAllText(Application.StartupPath & "\Temp\extract.txt", estrazione)

        Dim extractBat = Application.StartupPath & "\Temp\extract.bat"
        ' fine.log is written with an absolute path and is the only signal that extraction has
        ' finished.
        IO.File.WriteAllText(extractBat, "cd " & Chr(34) & Application.StartupPath & "\Temp" & Chr(34) & vbNewLine & "bmconv " & Chr(34) & "extract.txt" & Chr(34) & vbNewLine & "echo " & Chr(34) & "Finito" & Chr(34) & " > " & Chr(34) & Application.StartupPath & "\Temp\fine.log" & Chr(34))

        frmMain.lblAction.Text = modLingua.estMBM
        extractmbm.StartInfo.FileName = "cmd"
        extractmbm.StartInfo.Arguments = "/c extract.bat"
        extractmbm.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        extractmbm.StartInfo.UseShellExecute = True
        extractmbm.StartInfo.WorkingDirectory = Application.StartupPath & "\Temp"
        extractmbm.Start()

        Do Until IO.File.Exists(Application.StartupPath & "\Temp\fine.log")
            Application.DoEvents()
        Loop

        frmMain.lblAction.Text = modLingua.rFolder

        ' Removes the scan leftovers one per pass until none remain.
        Do
            If IO.File.Exists(Application.StartupPath & "\Temp\scan.bat") Then
                Kill(Application.StartupPath & "\Temp\scan.bat")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\temp.log") Then
                Kill(Application.StartupPath & "\Temp\temp.log")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\end.log") Then
                Kill(Application.StartupPath & "\Temp\end.log")
            Else
                Exit Do
            End If
            Application.DoEvents()
        Loop

#End Region

        frmMain.lblAction.Text = modLingua.creaP

        ' Removes the tool, the extraction script and marker, and the copied MBM; the extracted
        ' bitmaps in base and altro stay for the steps below.
        Do
            If IO.File.Exists(Application.StartupPath & "\Temp\bmconv.exe") Then
                Kill(Application.StartupPath & "\Temp\bmconv.exe")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\extract.bat") Then
                Kill(Application.StartupPath & "\Temp\extract.bat")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\extract.txt") Then
                Kill(Application.StartupPath & "\Temp\extract.txt")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\fine.log") Then
                Kill(Application.StartupPath & "\Temp\fine.log")
            ElseIf IO.File.Exists(Application.StartupPath & "\Temp\" & mbmName) Then
                Kill(Application.StartupPath & "\Temp\" & mbmName)
            Else
                Exit Do
            End If
            Application.DoEvents()
        Loop

        frmMain.lblAction.Visible = False
        frmMain.picLoad.Visible = False

        ' Mappiamo le immagini base e addizionali
        If mbmName = "ThemesE.mbm" Then
            ThemeEditor = True
            frmMain.ImmagineMenuToolStripMenuItem.Text = modLingua.imgMn
            frmMain.ImmagineSchermoToolStripMenuItem.Text = modLingua.imgSk
        Else
            ThemeEditor = False
            frmMain.ImmagineMenuToolStripMenuItem.Text = modLingua.imgSk
            frmMain.ImmagineSchermoToolStripMenuItem.Text = modLingua.imgMn
        End If

        ' Always loads img1 to img5, so an MBM with fewer than five bitmaps raises a missing-file
        ' error and control goes to Errore; dBMP also fills lista and lista2 here in extraction
        ' order.
        For P = 1 To 5
            baseBarra = True
            dBMP(Application.StartupPath & "\Temp\base\img" & P & ".bmp", frmMain.picMenu)
        Next P

        For P = 6 To mbmQta
            baseBarra = False
            dBMP(Application.StartupPath & "\Temp\altro\img" & P & ".bmp", frmMain.picSchermo)
        Next P

        ' lista entries are consumed in pairs (0/1, then 2/3), with the even entry as sprite and
        ' the odd one as mask; fewer than four 12x29 bitmaps makes the indexing fail and jump to
        ' Errore.
        frmMain.picSprites.Image = Image.FromFile(CType(frmMain.lista.Items(0), String))
        frmMain.picMaskera.Image = Image.FromFile(CType(frmMain.lista.Items(1), String))
        If ThemeEditor Then
            Scontorna(True, frmMain.picSprites, frmMain.picMaskera, frmMain.picSchermo, 0, 0)
            Scontorna(True, frmMain.picSprites, frmMain.picMaskera, frmMain.picMenu, 0, 0)
        Else
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picMenu, 0, 0)
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picSchermo, 0, 0)
        End If

        ' The previous pair is disposed before the next is loaded, so no extracted file stays
        ' locked when Temp is deleted at the end.
        frmMain.picSprites.Image.Dispose()
        frmMain.picMaskera.Image.Dispose()
        frmMain.picSprites.Image = Image.FromFile(CType(frmMain.lista.Items(2), String))
        frmMain.picMaskera.Image = Image.FromFile(CType(frmMain.lista.Items(3), String))
        If ThemeEditor Then
            Scontorna(True, frmMain.picSprites, frmMain.picMaskera, frmMain.picSchermo, 164, 0)
        Else
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picMenu, 164, 0)
        End If

        If ThemeEditor Then
            ' Each colour returned by RilevaColore is passed to creaCampo and creaBatteria on the
            ' same box it was sampled from; the two branches do the same work with picSchermo and
            ' picMenu swapped.
            tc = RilevaColore(frmMain.picSchermo, 2, 10, 30, 39, 166, 174, 30, 39)
            creaCampo(frmMain.picSchermo, tc, 3, 31)
            creaBatteria(frmMain.picSchermo, tc, 167, 31)
            tc = RilevaColore(frmMain.picMenu, 2, 10, 30, 39, 166, 174, 30, 39)
            creaCampo(frmMain.picMenu, tc, 3, 31)
        Else
            tc = RilevaColore(frmMain.picMenu, 2, 10, 30, 39, 166, 174, 30, 39)
            creaCampo(frmMain.picMenu, tc, 3, 31)
            creaBatteria(frmMain.picMenu, tc, 167, 31)
            tc = RilevaColore(frmMain.picSchermo, 2, 10, 30, 39, 166, 174, 30, 39)
            creaCampo(frmMain.picSchermo, tc, 3, 31)
        End If

        ' pezzo per usare MagentaColor
        tc = Nothing
        ' Each resource icon goes through the same steps: it is loaded into PicBox,
        ' ColoraSeNonAlpha writes into PicBox1 using tc, and PicBox1 is painted at a fixed spot.
        PicBox.Image = My.Resources.ora
        PicBox.Refresh()

        If ThemeEditor Then
            tc = RilevaColore(frmMain.picSchermo, 63, 160, 30, 41, 0, 0, 0, 0)
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PicBox1.Refresh()
            PaintPicture(frmMain.picSchermo, PicBox1, 67, 31, 0, 0)
        Else
            tc = RilevaColore(frmMain.picMenu, 63, 160, 30, 41, 0, 0, 0, 0)
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PicBox1.Refresh()
            PaintPicture(frmMain.picMenu, PicBox1, 67, 31, 0, 0)
        End If
        tc = Nothing

        frmMain.picSprites.Image.Dispose()
        frmMain.picMaskera.Image.Dispose()
        frmMain.picSprites.Image = Nothing
        frmMain.picMaskera.Image = Nothing

        ' lista2 is consumed in three pairs (0/1, 2/3, 4/5), each drawn at offset 12,0, so at
        ' least six 51x56 bitmaps are needed.
        frmMain.picSprites.Image = Image.FromFile(CType(frmMain.lista2.Items(0), String))
        frmMain.picMaskera.Image = Image.FromFile(CType(frmMain.lista2.Items(1), String))
        If ThemeEditor Then
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picSchermo, 12, 0)
        Else
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picMenu, 12, 0)
        End If

        frmMain.picSprites.Image.Dispose()
        frmMain.picMaskera.Image.Dispose()
        frmMain.picSprites.Image = Image.FromFile(CType(frmMain.lista2.Items(2), String))
        frmMain.picMaskera.Image = Image.FromFile(CType(frmMain.lista2.Items(3), String))
        If ThemeEditor Then
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picSchermo, 12, 0)
        Else
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picMenu, 12, 0)
        End If

        frmMain.picSprites.Image.Dispose()
        frmMain.picMaskera.Image.Dispose()
        frmMain.picSprites.Image = Image.FromFile(CType(frmMain.lista2.Items(4), String))
        frmMain.picMaskera.Image = Image.FromFile(CType(frmMain.lista2.Items(5), String))
        If ThemeEditor Then
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picSchermo, 12, 0)
        Else
            Scontorna(False, frmMain.picSprites, frmMain.picMaskera, frmMain.picMenu, 12, 0)
        End If

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        PicBox.Image = My.Resources.camera
        PicBox.Refresh()

        If ThemeEditor Then
            ' The tc sampled here is reused unchanged for the pinboard icon below.
            tc = RilevaColore(frmMain.picSchermo, 1, 61, 189, 204, 103, 174, 189, 204)
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picSchermo, PicBox1, 2, 190, 0, 0)
        Else
            tc = RilevaColore(frmMain.picMenu, 1, 61, 189, 204, 103, 174, 189, 204)
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picMenu, PicBox1, 2, 190, 0, 0)
        End If

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        PicBox.Image = My.Resources.pinboard
        PicBox.Refresh()

        If ThemeEditor Then
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picSchermo, PicBox1, 104, 190, 0, 0)
        Else
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picMenu, PicBox1, 104, 190, 0, 0)
        End If

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        PicBox.Image = My.Resources.Options
        PicBox.Refresh()

        If ThemeEditor Then
            ' Unlike the camera step, ThemeEditor sends Options to picMenu and otherwise to
            ' picSchermo; this tc is reused for the Esci icon.
            tc = RilevaColore(frmMain.picMenu, 1, 61, 189, 204, 145, 174, 189, 204)
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picMenu, PicBox1, 2, 190, 0, 0)
        Else
            tc = RilevaColore(frmMain.picSchermo, 1, 61, 189, 204, 145, 174, 189, 204)
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picSchermo, PicBox1, 2, 190, 0, 0)
        End If

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        PicBox.Image = My.Resources.Esci
        PicBox.Refresh()

        If ThemeEditor Then
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picMenu, PicBox1, 146, 190, 0, 0)
        Else
            ColoraSeNonAlpha(PicBox, PicBox1, tc)
            PaintPicture(frmMain.picSchermo, PicBox1, 146, 190, 0, 0)
        End If

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        PicBox.Image = My.Resources.Options
        PicBox.Refresh()

        ' picStar gets the same Options and Esci icons in both modes, with the colour sampled from
        ' picStar itself.
        tc = RilevaColore(frmMain.picStar, 1, 61, 189, 204, 145, 174, 189, 204)
        ColoraSeNonAlpha(PicBox, PicBox1, tc)
        PaintPicture(frmMain.picStar, PicBox1, 2, 190, 0, 0)

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        PicBox.Image = My.Resources.Esci
        PicBox.Refresh()

        ColoraSeNonAlpha(PicBox, PicBox1, tc)
        PaintPicture(frmMain.picStar, PicBox1, 146, 190, 0, 0)

        PicBox.Image = Nothing
        PicBox1.Image = Nothing

        ' Shows the box that received the most drawing and checks its menu item, which is the one
        ' carrying the imgSk caption.
        If ThemeEditor = False Then
            frmMain.ImmagineMenuToolStripMenuItem.Checked = True
            frmMain.ImmagineSchermoToolStripMenuItem.Checked = False
            frmMain.ImmaginePreferitiToolStripMenuItem.Checked = False
            frmMain.picMenu.Visible = True
            frmMain.picSchermo.Visible = False
            frmMain.picStar.Visible = False
        Else
            frmMain.ImmagineSchermoToolStripMenuItem.Checked = True
            frmMain.ImmagineMenuToolStripMenuItem.Checked = False
            frmMain.ImmaginePreferitiToolStripMenuItem.Checked = False
            frmMain.picSchermo.Visible = True
            frmMain.picMenu.Visible = False
            frmMain.picStar.Visible = False
        End If

        frmMain.FileToolStripMenuItem.Enabled = True
        frmMain.OpzioniToolStripMenuItem.Enabled = True
        frmMain.AiutoToolStripMenuItem.Enabled = True
        frmMain.SalvaAnteprimaToolStripMenuItem.Enabled = True

        frmMain.SalvaBaseLogoToolStripMenuItem.Enabled = True

        frmMain.picIMG.Image = Nothing
        frmMain.picMASK.Image = Nothing

        frmMain.lista.Items.Clear()
        frmMain.lista2.Items.Clear()
        ' These images must be disposed before Temp is deleted below, or the deletion fails on the
        ' locked files.
        frmMain.picSprites.Image.Dispose()
        frmMain.picMaskera.Image.Dispose()
        frmMain.picSprites.Image = Nothing
        frmMain.picMaskera.Image = Nothing
        PicBox1.Image = Nothing
        PicBox.Image = Nothing

        ' Leaves Temp empty after a successful run, removing the extracted bitmaps.
        If IO.Directory.Exists(Application.StartupPath & "\Temp") = False Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        Else
            IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        End If

        EstraiTema = True
        Exit Function
' Shows the error text and re-enables the main menus; the two save items stay disabled and the
' function returns False.
Errore:
        frmMain.lblAction.Text = Err.Description
        frmMain.lblAction.Visible = True
        frmMain.picLoad.Visible = False
        frmMain.FileToolStripMenuItem.Enabled = True
        frmMain.OpzioniToolStripMenuItem.Enabled = True
        frmMain.AiutoToolStripMenuItem.Enabled = True
    End Function

    ''' <summary>
    ''' Sorts one extracted bitmap by its exact size: 176-wide strips and 167x176 images are painted
    ''' straight away, 12x29 and 51x56 paths are queued for later sprite/mask use, and any other
    ''' size is ignored; it always returns True.
    ''' </summary>
    Public Function dBMP(ByVal FileImage As String, ByVal picbox As PictureBox) As Boolean
        ' Converts backslashes to the platform separator; on Windows the path is unchanged.
        FileImage = Replace(FileImage, "\", IO.Path.DirectorySeparatorChar)

        ' The file is opened twice: bmpImmagine is used only to read the size, and Picb's copy is
        ' what gets painted. Both are disposed at the end so the file is released.
        Dim bmpImmagine As Bitmap = Image.FromFile(FileImage), Picb As New PictureBox
        Picb.Image = Image.FromFile(FileImage)

        If bmpImmagine.Width = 176 Then
            ' A 176x44 strip goes at the top of the target box, and a 176x144 image goes at y 44,
            ' directly below it.
            If bmpImmagine.Height = 44 Then
                PaintPicture(picbox, Picb, 0, 0, 0, 0)
            ElseIf bmpImmagine.Height = 144 Then
                PaintPicture(picbox, Picb, 0, 44, 0, 0)
            ElseIf bmpImmagine.Height = 20 Then
                ' 176x20 bars go to y 188. Bars from images 1 to 5 reach all three boxes, while
                ' later bars skip one box (picSchermo in ThemeEditor mode, picMenu otherwise) and
                ' overwrite the other two.
                If ThemeEditor Then
                    If baseBarra Then
                        PaintPicture(frmMain.picSchermo, Picb, 0, 188, 0, 0)
                    End If
                    PaintPicture(frmMain.picMenu, Picb, 0, 188, 0, 0)
                    PaintPicture(frmMain.picStar, Picb, 0, 188, 0, 0)
                Else
                    PaintPicture(frmMain.picSchermo, Picb, 0, 188, 0, 0)
                    If baseBarra Then
                        PaintPicture(frmMain.picMenu, Picb, 0, 188, 0, 0)
                    End If
                    PaintPicture(frmMain.picStar, Picb, 0, 188, 0, 0)
                End If
            End If
        ElseIf bmpImmagine.Width = 167 Then
            If bmpImmagine.Height = 176 Then
                PaintPicture(frmMain.picStar, Picb, 0, 0, 176, 188)
            End If
        ElseIf bmpImmagine.Width = 12 Then
            If bmpImmagine.Height = 29 Then
                frmMain.lista.Items.Add(FileImage)
            End If
        ElseIf bmpImmagine.Width = 51 Then
            If bmpImmagine.Height = 56 Then
                frmMain.lista2.Items.Add(FileImage)
            End If
        End If
        bmpImmagine.Dispose()
        Picb.Image.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' Returns the second-to-last word of Stringa. The loop keeps the last element of the split in
    ''' A until indexing past the end triggers the jump, then every occurrence of A is removed and
    ''' the text after the final space is returned. For "a b 7 c", A is "c", the text becomes "a b
    ''' 7", and the result is "7".
    ''' </summary>
    Public Function EstraiNum(ByVal Stringa As String) As String
        Dim b() As String, A As String = "", Temp As String
        b = Split(Stringa, " ")
        For i = 0 To 1000
            On Error GoTo UltimaParola
            A = b(i)
        Next i
UltimaParola:
        ' Replace removes every occurrence of A, including ones inside earlier words.
        Temp = Trim(Replace(Stringa, A, ""))
        Return Mid(Temp, InStrRev(Temp, " ") + 1)
    End Function
    ''' <summary>
    ''' Walks root recursively, checking files before subfolders, so the last .mbm seen wins and a
    ''' match in a deeper folder overrides one above it.
    ''' </summary>
    Private Sub ListFolder(ByVal root As String)
        Dim folders() As String = IO.Directory.GetDirectories(root)
        Dim files() As String = System.IO.Directory.GetFiles(root)
        Dim directory As String
        For Each file As String In files
            ' Case-sensitive check on the last three characters, so "X.MBM" is skipped and any
            ' name ending in "mbm" matches. If nothing matches, mbmPath and mbmName keep whatever
            ' values they already had.
            If Right(file, 3) = "mbm" Then
                mbmPath = file 'Assegniamo il parametro mbmPath
                mbmName = GetFileName(file) 'Assegniamo il parametro mbmName
            End If
        Next
        For Each directory In folders
            ListFolder(directory)
        Next
    End Sub
    Public Function GetFileName(ByVal FullPath As String) As String
        ' Slashes are normalised only to find the last separator, and the original string is cut.
        ' For "C:\t/x.mbm" it returns "x.mbm", and a path with no separator is returned whole.
        GetFileName = Mid(FullPath, InStrRev(Replace(FullPath, "/", "\"), "\") + 1)
    End Function
#End Region
End Module
