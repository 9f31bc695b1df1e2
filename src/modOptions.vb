''' <summary>
''' Loads the saved options from Settings.ini in the startup folder and shares them through the
''' public fields below. The values are mirrored into frmOpt's combo boxes. The preview type chooses
''' both the image format and frmMain's save-dialog filter.
''' </summary>
Module modOptions
    Public TipoPreview As String
    Public FileLingua As String
    Public FormatoPreview As System.Drawing.Imaging.ImageFormat

    Public Function LeggiOpzioni() As Boolean
        Dim TmpList As New ListBox

        ' If the file is missing, End stops the whole program before anything below runs.
        If System.IO.File.Exists(Application.StartupPath + "\Settings.ini") = False Then
            End
        End If

        TmpList.Items.Clear()
        leggiINI(Application.StartupPath + "\Settings.ini", TmpList)

        ' Relies on the file layout that frmOpt's OK button writes: "[OPTIONS]", then "Lang=",
        ' then "Save=". leggiINI skips the first line, so item 0 is the language file and item 1
        ' is the preview type.
        frmOpt.cmbLang.Text = TmpList.Items(0)
        frmOpt.cmbType.Text = TmpList.Items(1)

        TipoPreview = TmpList.Items(1)

        FileLingua = TmpList.Items(0)

        ' A value other than the four names leaves FormatoPreview and the filter as they were.
        If TipoPreview = "BMP" Then
            FormatoPreview = System.Drawing.Imaging.ImageFormat.Bmp
            frmMain.cdSave.Filter = "BMP Images|*.bmp" 'Imposto il tipo di file
        ElseIf TipoPreview = "JPG" Then
            FormatoPreview = System.Drawing.Imaging.ImageFormat.Jpeg
            frmMain.cdSave.Filter = "Jpeg Images|*.jpg" 'Imposto il tipo di file
        ElseIf TipoPreview = "GIF" Then
            FormatoPreview = System.Drawing.Imaging.ImageFormat.Gif
            frmMain.cdSave.Filter = "Gif Images|*.gif" 'Imposto il tipo di file
        ElseIf TipoPreview = "PNG" Then
            FormatoPreview = System.Drawing.Imaging.ImageFormat.Png
            frmMain.cdSave.Filter = "PNG Images|*.png" 'Imposto il tipo di file
        End If

        Return True
    End Function
End Module
