Module modLingua
    Public Createdby As String
    Public ChTema As String
    Public ChWhe As String
    Public loadSIS As String
    Public estSIS As String
    Public rFolder As String
    Public sFolder As String
    Public loadMBM As String
    Public estMBM As String
    Public creaP As String
    Public imgSk As String
    Public imgMn As String
    Public imgPf As String
    ''' <summary>
    ''' Sets every translated text by position: value n after the first line fills Items(n-1), so
    ''' the file needs 26 values in this order or a missing index throws.
    ''' </summary>
    Public Function Linguaggio() As Boolean
        Dim tmpList As New ListBox

        tmpList.Items.Clear()
        ' FileLingua holds only a file name, so LeggiOpzioni must have run first.
        leggiINI(Application.StartupPath + "\Language\" + FileLingua, tmpList)

        'Caricamento delle voci nel Menu principale
        frmMain.FileToolStripMenuItem.Text = tmpList.Items(0)
        frmMain.SalvaAnteprimaToolStripMenuItem.Text = tmpList.Items(1)
        frmMain.EsciToolStripMenuItem.Text = tmpList.Items(2)
        frmMain.OpzioniToolStripMenuItem.Text = tmpList.Items(3)
        frmMain.ImmagineSchermoToolStripMenuItem.Text = tmpList.Items(4)
        imgSk = tmpList.Items(4)
        frmMain.ImmagineMenuToolStripMenuItem.Text = tmpList.Items(5)
        imgMn = tmpList.Items(5)
        frmMain.ImmaginePreferitiToolStripMenuItem.Text = tmpList.Items(6)
        imgPf = tmpList.Items(6)
        frmMain.OpzioniGeneraliToolStripMenuItem.Text = tmpList.Items(7)
        frmMain.AiutoToolStripMenuItem.Text = tmpList.Items(8)
        frmMain.SitoWebToolStripMenuItem.Text = tmpList.Items(9)
        frmMain.InformazioniToolStripMenuItem.Text = tmpList.Items(10)

        'Caricamento delle voci nel Form info
        Createdby = tmpList.Items(11)

        'Caricamento delle voci nella finestra delle Impostazioni
        frmOpt.cmdOK.Text = tmpList.Items(12)
        frmOpt.lblLang.Text = tmpList.Items(13)
        frmOpt.lblTipo.Text = tmpList.Items(14)

        'Caricamento delle voci nel messaggio di richiesta di conversione file
        ChTema = tmpList.Items(15)
        ChWhe = tmpList.Items(16)

        'Caricamento della voce per il caricamento del file SIS
        loadSIS = tmpList.Items(17)

        'Caricamento della voce per il messaggio di errore del file SIS
        estSIS = tmpList.Items(18)

        'Caricamento della voce per il file richiesto per il file SIS 
        rFolder = tmpList.Items(19)

        'Caricamento della voce per la richiesta di conversione file SIS 
        sFolder = tmpList.Items(20)

        'Caricamento della voce per il caricamento file MBM
        loadMBM = tmpList.Items(21)

        'Caricamento della voce per l'errore nel file MBM
        estMBM = tmpList.Items(22)

        'Caricamento di altri messaggi
        creaP = tmpList.Items(23)

        'Menu popup
        frmMain.SalvaBaseLogoToolStripMenuItem.Text = tmpList.Items(24)
        frmMain.ApriSISToolStripMenuItem.Text = tmpList.Items(25)

        Return True
    End Function

    ''' <summary>
    ''' Collects the value of every line after the first into DestList, in file order; keys are
    ''' ignored, so only line order matters.
    ''' </summary>
    Public Function leggiINI(ByVal FileName As String, ByVal DestList As ListBox) As Boolean
        Dim myLines() As String 'Lista di stringhe
        Dim MyTmpEl() As String 'Lista di stringhe temporanea
        Dim Contatore As Integer
        ' Decoded as UTF-7: plain ASCII reads the same, but a '+' starts an encoded sequence.
        myLines = System.IO.File.ReadAllLines(FileName, Text.Encoding.UTF7) 'Leggo tutto il file di testo indicato in FileName

        For Contatore = 1 To myLines.Length - 1 'Per tutti gli elementi della lista myLines
            ' "Lang=x.ini" yields "x.ini"; text after a second "=" is dropped, and a line with no
            ' "=" is skipped.
            MyTmpEl = Split(myLines(Contatore), "=") 'Divido la riga in chiave e valore
            If UBound(MyTmpEl) > 0 Then DestList.Items.Add(MyTmpEl(1)) 'Aggiungo nella lista DestList l'elemento
        Next Contatore
        Return True
    End Function

End Module
