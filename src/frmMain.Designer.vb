<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.picSchermo = New System.Windows.Forms.PictureBox
        Me.picMenu = New System.Windows.Forms.PictureBox
        Me.picStar = New System.Windows.Forms.PictureBox
        Me.MenuBar = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ApriSISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalvaBaseLogoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalvaAnteprimaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImmagineSchermoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImmagineMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImmaginePreferitiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpzioniGeneraliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AiutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SitoWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InformazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.picIMG = New System.Windows.Forms.PictureBox
        Me.picMASK = New System.Windows.Forms.PictureBox
        Me.cdSIS = New System.Windows.Forms.OpenFileDialog
        Me.cdSave = New System.Windows.Forms.SaveFileDialog
        Me.picLoad = New System.Windows.Forms.PictureBox
        Me.lblAction = New System.Windows.Forms.Label
        Me.lista = New System.Windows.Forms.ListBox
        Me.lista2 = New System.Windows.Forms.ListBox
        Me.picSprites = New System.Windows.Forms.PictureBox
        Me.picMaskera = New System.Windows.Forms.PictureBox
        Me.cdLogo = New System.Windows.Forms.SaveFileDialog
        CType(Me.picSchermo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuBar.SuspendLayout()
        CType(Me.picIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMASK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSprites, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMaskera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picSchermo
        '
        Me.picSchermo.Location = New System.Drawing.Point(7, 29)
        Me.picSchermo.Name = "picSchermo"
        Me.picSchermo.Size = New System.Drawing.Size(176, 208)
        Me.picSchermo.TabIndex = 0
        Me.picSchermo.TabStop = False
        '
        'picMenu
        '
        Me.picMenu.Location = New System.Drawing.Point(7, 29)
        Me.picMenu.Name = "picMenu"
        Me.picMenu.Size = New System.Drawing.Size(176, 208)
        Me.picMenu.TabIndex = 1
        Me.picMenu.TabStop = False
        '
        'picStar
        '
        Me.picStar.Location = New System.Drawing.Point(7, 29)
        Me.picStar.Name = "picStar"
        Me.picStar.Size = New System.Drawing.Size(176, 208)
        Me.picStar.TabIndex = 2
        Me.picStar.TabStop = False
        '
        'MenuBar
        '
        Me.MenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OpzioniToolStripMenuItem, Me.AiutoToolStripMenuItem})
        Me.MenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(192, 24)
        Me.MenuBar.TabIndex = 3
        Me.MenuBar.Text = "MenuBar"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApriSISToolStripMenuItem, Me.SalvaBaseLogoToolStripMenuItem, Me.SalvaAnteprimaToolStripMenuItem, Me.EsciToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ApriSISToolStripMenuItem
        '
        Me.ApriSISToolStripMenuItem.Name = "ApriSISToolStripMenuItem"
        Me.ApriSISToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ApriSISToolStripMenuItem.Text = "Apri SIS"
        '
        'SalvaBaseLogoToolStripMenuItem
        '
        Me.SalvaBaseLogoToolStripMenuItem.Enabled = False
        Me.SalvaBaseLogoToolStripMenuItem.Name = "SalvaBaseLogoToolStripMenuItem"
        Me.SalvaBaseLogoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SalvaBaseLogoToolStripMenuItem.Text = "Salva Base Logo"
        '
        'SalvaAnteprimaToolStripMenuItem
        '
        Me.SalvaAnteprimaToolStripMenuItem.Enabled = False
        Me.SalvaAnteprimaToolStripMenuItem.Name = "SalvaAnteprimaToolStripMenuItem"
        Me.SalvaAnteprimaToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SalvaAnteprimaToolStripMenuItem.Text = "Salva Anteprima"
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.EsciToolStripMenuItem.Text = "Esci"
        '
        'OpzioniToolStripMenuItem
        '
        Me.OpzioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImmagineSchermoToolStripMenuItem, Me.ImmagineMenuToolStripMenuItem, Me.ImmaginePreferitiToolStripMenuItem, Me.OpzioniGeneraliToolStripMenuItem})
        Me.OpzioniToolStripMenuItem.Name = "OpzioniToolStripMenuItem"
        Me.OpzioniToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.OpzioniToolStripMenuItem.Text = "Opzioni"
        '
        'ImmagineSchermoToolStripMenuItem
        '
        Me.ImmagineSchermoToolStripMenuItem.Checked = True
        Me.ImmagineSchermoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ImmagineSchermoToolStripMenuItem.Name = "ImmagineSchermoToolStripMenuItem"
        Me.ImmagineSchermoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ImmagineSchermoToolStripMenuItem.Text = "Immagine Schermo"
        '
        'ImmagineMenuToolStripMenuItem
        '
        Me.ImmagineMenuToolStripMenuItem.Name = "ImmagineMenuToolStripMenuItem"
        Me.ImmagineMenuToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ImmagineMenuToolStripMenuItem.Text = "Immagine Menu"
        '
        'ImmaginePreferitiToolStripMenuItem
        '
        Me.ImmaginePreferitiToolStripMenuItem.Name = "ImmaginePreferitiToolStripMenuItem"
        Me.ImmaginePreferitiToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ImmaginePreferitiToolStripMenuItem.Text = "Immagine Preferiti"
        '
        'OpzioniGeneraliToolStripMenuItem
        '
        Me.OpzioniGeneraliToolStripMenuItem.Name = "OpzioniGeneraliToolStripMenuItem"
        Me.OpzioniGeneraliToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.OpzioniGeneraliToolStripMenuItem.Text = "Opzioni Generali"
        '
        'AiutoToolStripMenuItem
        '
        Me.AiutoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SitoWebToolStripMenuItem, Me.InformazioniToolStripMenuItem})
        Me.AiutoToolStripMenuItem.Name = "AiutoToolStripMenuItem"
        Me.AiutoToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.AiutoToolStripMenuItem.Text = "Aiuto"
        '
        'SitoWebToolStripMenuItem
        '
        Me.SitoWebToolStripMenuItem.Name = "SitoWebToolStripMenuItem"
        Me.SitoWebToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SitoWebToolStripMenuItem.Text = "Sito Web"
        '
        'InformazioniToolStripMenuItem
        '
        Me.InformazioniToolStripMenuItem.Name = "InformazioniToolStripMenuItem"
        Me.InformazioniToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.InformazioniToolStripMenuItem.Text = "Informazioni"
        '
        'picIMG
        '
        Me.picIMG.Location = New System.Drawing.Point(189, 29)
        Me.picIMG.Name = "picIMG"
        Me.picIMG.Size = New System.Drawing.Size(44, 44)
        Me.picIMG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picIMG.TabIndex = 4
        Me.picIMG.TabStop = False
        Me.picIMG.Visible = False
        '
        'picMASK
        '
        Me.picMASK.Location = New System.Drawing.Point(189, 193)
        Me.picMASK.Name = "picMASK"
        Me.picMASK.Size = New System.Drawing.Size(44, 44)
        Me.picMASK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picMASK.TabIndex = 5
        Me.picMASK.TabStop = False
        Me.picMASK.Visible = False
        '
        'cdSIS
        '
        Me.cdSIS.Filter = "File SIS|*.sis"
        Me.cdSIS.Title = "Scegli un Tema"
        '
        'cdSave
        '
        Me.cdSave.Title = "Scegli dove Salvare l'Immagine"
        '
        'picLoad
        '
        Me.picLoad.Location = New System.Drawing.Point(90, 115)
        Me.picLoad.Name = "picLoad"
        Me.picLoad.Size = New System.Drawing.Size(16, 16)
        Me.picLoad.TabIndex = 6
        Me.picLoad.TabStop = False
        '
        'lblAction
        '
        Me.lblAction.BackColor = System.Drawing.Color.Transparent
        Me.lblAction.Location = New System.Drawing.Point(10, 140)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(170, 13)
        Me.lblAction.TabIndex = 7
        Me.lblAction.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lista
        '
        Me.lista.FormattingEnabled = True
        Me.lista.Location = New System.Drawing.Point(202, 101)
        Me.lista.Name = "lista"
        Me.lista.Size = New System.Drawing.Size(48, 30)
        Me.lista.TabIndex = 8
        Me.lista.Visible = False
        '
        'lista2
        '
        Me.lista2.FormattingEnabled = True
        Me.lista2.Location = New System.Drawing.Point(198, 140)
        Me.lista2.Name = "lista2"
        Me.lista2.Size = New System.Drawing.Size(52, 30)
        Me.lista2.TabIndex = 9
        Me.lista2.Visible = False
        '
        'picSprites
        '
        Me.picSprites.Location = New System.Drawing.Point(24, 274)
        Me.picSprites.Name = "picSprites"
        Me.picSprites.Size = New System.Drawing.Size(66, 49)
        Me.picSprites.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSprites.TabIndex = 10
        Me.picSprites.TabStop = False
        Me.picSprites.Visible = False
        '
        'picMaskera
        '
        Me.picMaskera.Location = New System.Drawing.Point(141, 273)
        Me.picMaskera.Name = "picMaskera"
        Me.picMaskera.Size = New System.Drawing.Size(69, 50)
        Me.picMaskera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picMaskera.TabIndex = 11
        Me.picMaskera.TabStop = False
        '
        'cdLogo
        '
        Me.cdLogo.Filter = "BitMap (*.bmp)|*.bmp"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(192, 244)
        Me.Controls.Add(Me.picMaskera)
        Me.Controls.Add(Me.picSprites)
        Me.Controls.Add(Me.lista2)
        Me.Controls.Add(Me.lista)
        Me.Controls.Add(Me.lblAction)
        Me.Controls.Add(Me.picLoad)
        Me.Controls.Add(Me.picMASK)
        Me.Controls.Add(Me.picIMG)
        Me.Controls.Add(Me.picSchermo)
        Me.Controls.Add(Me.picMenu)
        Me.Controls.Add(Me.picStar)
        Me.Controls.Add(Me.MenuBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuBar
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(200, 276)
        Me.MinimumSize = New System.Drawing.Size(200, 276)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "200; 276"
        Me.Text = "Theme Viewer 2.1"
        CType(Me.picSchermo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuBar.ResumeLayout(False)
        Me.MenuBar.PerformLayout()
        CType(Me.picIMG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMASK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSprites, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMaskera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picSchermo As System.Windows.Forms.PictureBox
    Friend WithEvents picMenu As System.Windows.Forms.PictureBox
    Friend WithEvents picStar As System.Windows.Forms.PictureBox
    Friend WithEvents MenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApriSISToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvaAnteprimaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpzioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmagineSchermoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmagineMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmaginePreferitiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpzioniGeneraliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AiutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SitoWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picIMG As System.Windows.Forms.PictureBox
    Friend WithEvents picMASK As System.Windows.Forms.PictureBox
    Friend WithEvents cdSIS As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cdSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents picLoad As System.Windows.Forms.PictureBox
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents lista As System.Windows.Forms.ListBox
    Friend WithEvents lista2 As System.Windows.Forms.ListBox
    Friend WithEvents picSprites As System.Windows.Forms.PictureBox
    Friend WithEvents picMaskera As System.Windows.Forms.PictureBox
    Friend WithEvents SalvaBaseLogoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cdLogo As System.Windows.Forms.SaveFileDialog

End Class
