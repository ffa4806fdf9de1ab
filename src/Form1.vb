' Drives a viewer window for UGL files: it lists the files of a folder, and selecting one reads
' its header, address and position data through a UGLsrv instance into text boxes and a position
' binding source. Window position, size and state, the last chosen folder and the last loaded
' entry are kept as values under one per-user registry key, which each registry access opens or
' creates along the same subkey chain. On load the window geometry is restored first, then the
' folder is listed, then an optional command-line file is selected; on closing the geometry is
' written back. Loading a file runs fülleKopfDat first because it sets the form-level dateigröße,
' einlesen and rechnung values that decide whether and how the address and position data are
' shown.
Imports Microsoft.Win32

Public Class Form1

    ''' <summary>
    ''' Single reader instance; each fill method asks it for the file version and then for the
    ''' matching header, address or position data.
    ''' </summary>
    Private UGLServer As New UGLsrv
    ''' <summary>
    ''' Byte length of the selected file, set by fülleKopfDat and checked again by the selection
    ''' handler to tell an empty file from a declined large one.
    ''' </summary>
    Dim dateigröße As Long
    ''' <summary>
    ''' Decides whether the selected file's data is shown; set on each selection by fülleKopfDat
    ''' from the file size and the user's answer.
    ''' </summary>
    Dim einlesen As Boolean = True
    ''' <summary>
    ''' True when the header's AnfrageArt is Rechnung or Gutschrift; switches the address box to
    ''' invoice amounts and makes fülleAdressDat skip the address.
    ''' </summary>
    Dim rechnung As Boolean = False

#Region " Einstellungen "
    ''' <summary>
    ''' Writes the window state, and in Normal state also the bounds as Top;Left;Height;Width, e.g.
    ''' 100;50;600;800. A minimized window saves nothing and a maximized one saves only its state,
    ''' so the last normal bounds stay stored. Errors are swallowed after closing the key, so a
    ''' registry error does not stop the form from closing.
    ''' </summary>
    Private Sub FensterpositionSpeichern()
        Dim pos As String = ""
        Dim regProgrammKey As RegistryKey = Nothing
        Try
            pos = "Programm-Schlüssel öffnen"
            regProgrammKey = Registry.CurrentUser.CreateSubKey("Software") _
                .CreateSubKey("ALVEDOR Informationssysteme GmbH") _
                .CreateSubKey("bnwin") _
                .CreateSubKey("garriLix", RegistryKeyPermissionCheck.ReadWriteSubTree)
            If Me.WindowState <> FormWindowState.Minimized Then
                pos = "WindowState in die Registry speichern"
                regProgrammKey.SetValue(Me.Name & ".WindowState", CInt(Me.WindowState))
            End If
            If Me.WindowState = FormWindowState.Normal Then
                pos = "Form-Einstellungen in die Registry speichern"
                regProgrammKey.SetValue(Me.Name & ".Size",
                    CStr(Me.Top) & ";" & CStr(Me.Left) & ";" &
                    CStr(Me.Height) & ";" & CStr(Me.Width))
            End If
            regProgrammKey.Close()
            regProgrammKey = Nothing
        Catch ex As Exception
            If (Not regProgrammKey Is Nothing) Then
            regProgrammKey.Close()
            regProgrammKey = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads back what FensterpositionSpeichern wrote; without stored values the defaults are the
    ''' form's current bounds and state, so a first start keeps the designer layout apart from the
    ''' clamps below.
    ''' </summary>
    Private Sub FensterpositionAuslesen()
        Dim pos As String = ""
        Dim regProgrammKey As RegistryKey = Nothing
        Dim keyVal As String = ""
        Try
            pos = "Programm-Schlüssel öffnen"
            regProgrammKey = Registry.CurrentUser.CreateSubKey("Software") _
                .CreateSubKey("ALVEDOR Informationssysteme GmbH") _
                .CreateSubKey("bnwin") _
                .CreateSubKey("garriLix", RegistryKeyPermissionCheck.ReadWriteSubTree)
            pos = "Form-Einstellungen aus der Registry lesen"
            keyVal = regProgrammKey.GetValue(Me.Name & ".Size",
                CStr(Me.Top) & ";" & CStr(Me.Left) & ";" &
                CStr(Me.Height) & ";" & CStr(Me.Width)).ToString()
            ' Each part is clamped: with a MinimumSize of width 500 and height 350, a stored
            ' 100;-20;300;800 gives Top 100, Left 0, Height 350 and Width 800. A part that is not
            ' a number makes CInt throw, which ends in the Catch with the step held in pos.
            Dim c() As String = Split(keyVal, ";")
            If CInt(c(0)) < 0 Then Me.Top = 0 Else Me.Top = CInt(c(0))
            If CInt(c(1)) < 0 Then Me.Left = 0 Else Me.Left = CInt(c(1))
            If CInt(c(2)) < Me.MinimumSize.Height Then Me.Height = Me.MinimumSize.Height Else Me.Height = CInt(c(2))
            If CInt(c(3)) < Me.MinimumSize.Width Then Me.Width = Me.MinimumSize.Width Else Me.Width = CInt(c(3))
            pos = "WindowState aus der Registry lesen"
            ' The stored integer is cast back to a FormWindowState; without a stored value the
            ' current state is kept.
            Me.WindowState = CInt(regProgrammKey.GetValue(Me.Name & ".WindowState", Me.WindowState))
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal 'verhindert Start als Icon
            ' With exactly one screen (upper bound 0), a window saved beyond that screen's width,
            ' e.g. Left 2000 on a 1920-pixel screen, is moved back by one screen width to Left 80.
            If System.Windows.Forms.Screen.AllScreens.GetUpperBound(0) = 0 Then
                If Me.Left > System.Windows.Forms.Screen.AllScreens(0).Bounds.Width Then
                    Me.Left -= System.Windows.Forms.Screen.AllScreens(0).Bounds.Width
                End If
            End If
            If Me.Left < 0 Then Me.Left = 0
            If Me.Top < 0 Then Me.Top = 0
            regProgrammKey.Close()
            regProgrammKey = Nothing
        Catch ex As Exception
            ' pos names the step that failed, so the message tells which registry access or
            ' conversion broke.
            MessageBox.Show("Fehler beim Lesen der Einstellungen aus der Registry!" & vbCrLf _
                & "Bei: " & pos, "Programmeinstellungen lesen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If (Not regProgrammKey Is Nothing) Then
                regProgrammKey.Close()
                regProgrammKey = Nothing
            End If
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Anchors the close button near the lower right corner: with an 800x600 client area and a
    ''' 75-pixel-wide button it lands at X 720 (800-75-5) and Y 545 (600-55).
    ''' </summary>
    Private Sub SchaltflächenPositionieren()
        Dim abstandUnten As Integer = 55
        Dim abstandRechts As Integer = 5
        Dim btnPosX As Integer
        btnPosX = ClientSize.Width - btnSchließen.Width - abstandRechts
        btnSchließen.Location = New Point(btnPosX, ClientSize.Height - abstandUnten)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        FensterpositionSpeichern()
    End Sub

    ''' <summary>
    ''' Order matters: geometry is restored before the button is placed against the client size, and
    ''' the folder from LetzterPfad is listed before a command-line file can be looked up in that
    ''' list.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FensterpositionAuslesen()
        SchaltflächenPositionieren()
        ' FensterpositionAuslesen has already created this key, so only a missing LetzterPfad
        ' value falls back to C:\.
        Dim Dateipfad = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\ALVEDOR Informationssysteme GmbH\bnwin\garriLix", "LetzterPfad", "C:\")
        tbUglPfad.Text = Dateipfad 'Neuen Dateipfad eintragen
        'Leert vorher die Listbox und fügt neue Dateien ein
        LeseDateien()
        'Start per Befehlszeile
        Try
            ' With no arguments, indexing CommandLineArgs throws and the empty Catch below ends
            ' the command-line handling silently; a missing second argument ends it the same way.
            If (My.Application.CommandLineArgs(0)) IsNot Nothing Then
                Dim BefehlszeilenPfad As String
                Dim BefehlszeilenDatei As String
                Dim pfadlänge As Integer
                Dim DateiName As String

                ' The same argument is copied twice so that the two Sonstiges helpers each get
                ' their own copy, one used for the folder text box and one for the file name, with
                ' pfadlänge passed to both calls.
                BefehlszeilenPfad = My.Application.CommandLineArgs(0)
                BefehlszeilenDatei = My.Application.CommandLineArgs(0)

                'Befehlszeilen-pfad ermitteln
                Sonstiges.BackslashEntfernen(BefehlszeilenPfad, pfadlänge)

                'In Textbox übertragen
                tbUglPfad.Text = BefehlszeilenPfad

                'Befehlszeilen-Datei ermitteln
                Sonstiges.DateiBefehlszeile(BefehlszeilenDatei, pfadlänge)

                'Übergabe-Dateinamen ermitteln
                DateiName = My.Computer.FileSystem.GetName(BefehlszeilenDatei)

                'Liste neu einlesen und erstellen
                Call LeseDateien()

                'Datei anzeigen
                Dim index As Integer
                ' FindString matches the start of an entry and returns -1 if none fits; then nothing
                ' is selected. Selecting an entry raises SelectedIndexChanged, which loads the file.
                index = lbDateien.FindString(DateiName)
                If index <> -1 Then lbDateien.SetSelected(index, True)
            End If
            ' A second argument of any value hides the logo picture box.
            If (My.Application.CommandLineArgs(1)) IsNot Nothing Then
                pbALVEDORLogo.Visible = False
            End If
        Catch x As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through FormClosing, so the window geometry is saved on this path too.
    ''' </summary>
    Private Sub btnSchließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The key is opened before the dialog and closed after it, whether or not the user confirmed.
    ''' </summary>
    Private Sub btnAuswahl_Click(sender As Object, e As EventArgs) Handles btnAuswahl.Click
        Dim regProgrammKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software") _
            .CreateSubKey("ALVEDOR Informationssysteme GmbH") _
            .CreateSubKey("bnwin") _
            .CreateSubKey("garriLix", RegistryKeyPermissionCheck.ReadWriteSubTree)
        If fbdUGL.ShowDialog = Windows.Forms.DialogResult.OK Then
            tbUglPfad.Text = fbdUGL.SelectedPath
            'Leert vorher die Listbox und fügt neue Dateien ein
            LeseDateien()
            ' LeseDateien has just cleared and refilled the list without selecting anything, so
            ' SelectedItem is Nothing here and the stored value is only the chosen folder.
            regProgrammKey.SetValue("LetzterPfad", tbUglPfad.Text & lbDateien.SelectedItem, RegistryValueKind.String)
        End If
        regProgrammKey.Close()
    End Sub

    ''' <summary>
    ''' Each selection change first clears the previous positions, then loads the new file in
    ''' header, address, position order; any exception from these steps is shown in a message box
    ''' with the form's title.
    ''' </summary>
    Private Sub lbDateien_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbDateien.SelectedIndexChanged
        Try
            'löschen der vorhandenen Daten
            datenLöschen()
            ' Clearing the list for another folder raises this event with nothing selected.
            If lbDateien.SelectedItem Is Nothing Then Exit Sub
            fülleKopfDat()
            ' einlesen and rechnung are both set by fülleKopfDat, so it has to run before this check
            ' and before fülleAdressDat.
            If einlesen Then
                fülleAdressDat()
                füllePosListe()
                Dim regProgrammKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software") _
                    .CreateSubKey("ALVEDOR Informationssysteme GmbH") _
                    .CreateSubKey("bnwin") _
                    .CreateSubKey("garriLix", RegistryKeyPermissionCheck.ReadWriteSubTree)
                ' The entry name is stored only after all three parts were read without an
                ' exception.
                regProgrammKey.SetValue("AusgewähltesItem", CStr(lbDateien.SelectedItem), RegistryValueKind.String)
                regProgrammKey.Close()
            Else
                ' einlesen is False either for an empty file or a declined large file; only the
                ' empty case gets a message, the declined one ends silently.
                If dateigröße < 1 Then
                    MessageBox.Show("Die Datei hat 0 KB und kann deswegen nicht eingelesen werden.", "Fehlerhafte Datei", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the file by size: e.g. 500000 bytes is read directly, 2000000 bytes asks the user
    ''' first, and 0 bytes sets einlesen to False and returns before the header is read.
    ''' </summary>
    Private Sub fülleKopfDat()
        Dim antwort As String = String.Empty
        Dim dateiname As String = tbUglPfad.Text & "\" & lbDateien.SelectedItem.ToString
        dateigröße = My.Computer.FileSystem.GetFileInfo(dateiname).Length
        If dateigröße < 1000000 And dateigröße > 1 Then
            einlesen = True
        ElseIf dateigröße > 1000000 Then
            antwort = CStr(MessageBox.Show("Die ausgewählte Datei ist größer als eine gewöhnliche UGL Datei." & vbCrLf _
                                           & "Der Einlesevorgang kann einige Zeit in anspruch nehmen." & vbCrLf _
                                           & "Möchten Sie die Datei trotzdem einlesen?", "UGL Viewer", MessageBoxButtons.YesNo, MessageBoxIcon.Question))
            ' antwort holds the dialog result converted to text, and only a Yes answer keeps
            ' einlesen True.
            If antwort = vbYes Then
                einlesen = True
            Else einlesen = False
            End If
        ElseIf dateigröße < 1 Then
            einlesen = False
            Exit Sub
        End If
        ' The layout switch below runs even when einlesen is False, so a declined large file still
        ' relabels the box from its header.
        Dim kpfdat As KopfDaten = UGLServer.ReadKopfdaten(dateiname, UGLServer.ReadVersion(dateiname))
        If kpfdat.AnfrageArt = "Rechnung" Or kpfdat.AnfrageArt = "Gutschrift" Then
            rechnung = True
            gbAdressdaten.Text = "Rechnungsdaten"
            lblName1.Text = "Brutto-RechBetrag:"
            lblName2.Text = "MwSt-Betrag:"
            lblName3.Text = "MwSt-%:"
            lblStrasse.Text = "Netto-Warenwert:"
            lblLand.Text = "Skonto-Betrag:"
            lblPLZ.Text = "Skonto-%:"
            lblOrt.Text = "SkontoDatum:"
            ' The text boxes move right from X 72 to X 127 to make room for the longer invoice
            ' labels; the other branch moves them back.
            tbName1.Location = New Point(127, 18)
            tbName2.Location = New Point(127, 46)
            tbName3.Location = New Point(127, 73)
            tbStrasse.Location = New Point(127, 99)
            tbLand.Location = New Point(127, 124)
            tbPLZ.Location = New Point(127, 150)
            tbOrt.Location = New Point(127, 175)
            lblNettoFaelligkeit.Visible = True
            tbNettoFaelligkeit.Visible = True
            lblSkonto.Visible = True
            tbSkonto.Visible = True
        Else
            rechnung = False
            gbAdressdaten.Text = "Adressdaten"
            lblName1.Text = "Name1:"
            lblName2.Text = "Name2:"
            lblName3.Text = "Name3:"
            lblStrasse.Text = "Straße:"
            lblLand.Text = "Land:"
            lblPLZ.Text = "PLZ:"
            lblOrt.Text = "Ort:"
            tbName1.Location = New Point(72, 18)
            tbName2.Location = New Point(72, 46)
            tbName3.Location = New Point(72, 73)
            tbStrasse.Location = New Point(72, 99)
            tbLand.Location = New Point(72, 124)
            tbPLZ.Location = New Point(72, 150)
            tbOrt.Location = New Point(72, 175)
            lblNettoFaelligkeit.Visible = False
            tbNettoFaelligkeit.Visible = False
            lblSkonto.Visible = False
            tbSkonto.Visible = False
        End If

        ' Header fields are filled only when the file is to be read; in invoice mode the seven
        ' address boxes and the two extra ones take amounts and dates from the header, with
        ' currency or percent signs appended.
        If einlesen Then
            tbKundenNr.Text = kpfdat.KundenNr
            tbLieferantenNr.Text = kpfdat.LieferantenNr
            tbAnfrageart.Text = kpfdat.AnfrageArt
            tbAnfrageNr.Text = kpfdat.AnfrageNr
            tbKundenauftragstext.Text = kpfdat.Kundenauftragstext
            tbVorgangsNr.Text = kpfdat.VorgangsNr
            tbLieferDat.Text = kpfdat.LieferDat
            tbWaehrungsKz.Text = kpfdat.Waehrung
            tbVersion.Text = kpfdat.VersionsNr
            tbSachbearbeiter.Text = kpfdat.Sachbearbeiter
            tbVorgangsDat.Text = kpfdat.VorgangsDat
            If rechnung Then
            tbName1.Text = kpfdat.Brutto & " €"
            tbName2.Text = kpfdat.MwSt & " €"
                tbName3.Text = kpfdat.MwStProzent & " %"
                tbStrasse.Text = kpfdat.Netto & " €"
            tbLand.Text = kpfdat.Skonto & " €"
            tbPLZ.Text = kpfdat.SkontoProzent & " %"
            tbOrt.Text = kpfdat.SkontoDatum
            tbNettoFaelligkeit.Text = kpfdat.NettoFaelligkeitsDatum
            tbSkonto.Text = kpfdat.SkontofaehigerBetrag & " €"
                End If
        End If
        ' These two AnfrageArt texts mark content the viewer cannot show fully and turn the field
        ' red; datenLöschen resets the colour on the next selection.
        If tbAnfrageart.Text = "Bei Rechnungen wird nur die Positionsanzeige unterstützt" Or
            tbAnfrageart.Text = "Dieses Dateiformat wird nicht unterstützt" Then
            tbAnfrageart.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' The address is read even for invoices, but the method then leaves before overwriting the
    ''' amounts fülleKopfDat put into the same boxes.
    ''' </summary>
    Private Sub fülleAdressDat()
        Dim dateiname As String = tbUglPfad.Text & "\" & lbDateien.SelectedItem.ToString
        Dim adrTemp As AdressDaten = UGLServer.ReadAdressdaten(dateiname, UGLServer.ReadVersion(dateiname))
        If rechnung Then Exit Sub
        tbName1.Text = adrTemp.Name1
        tbName2.Text = adrTemp.Name2
        tbName3.Text = adrTemp.Name3
        tbStrasse.Text = adrTemp.Strasse
        tbLand.Text = adrTemp.Land
        tbPLZ.Text = adrTemp.PLZ
        tbOrt.Text = adrTemp.Ort
    End Sub

    ''' <summary>
    ''' The Finally restores the cursor even when reading fails; the exception then reaches the
    ''' Catch in lbDateien_SelectedIndexChanged.
    ''' </summary>
    Private Sub füllePosListe()
        Dim dateiname As String = tbUglPfad.Text & "\" & lbDateien.SelectedItem.ToString
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim PosList As List(Of PositionsDaten) = UGLServer.ReadPositionen(dateiname, UGLServer.ReadVersion(dateiname))
            ' Assigning the list to the binding source replaces what datenLöschen cleared.
            bindingSourcePosListe.DataSource = PosList
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the positions and the AnfrageArt colour are reset here; the header and address boxes
    ''' keep their text until the next file's values overwrite them.
    ''' </summary>
    Private Sub datenLöschen()
        bindingSourcePosListe.Clear()
        tbAnfrageart.BackColor = Color.FromArgb(240, 240, 240)
    End Sub

    ''' <summary>
    ''' Lists only the names, without folder, of the files directly in tbUglPfad.Text; the fill
    ''' methods rebuild the full path by joining folder, backslash and name.
    ''' </summary>
    Private Sub LeseDateien()
        lbDateien.Items.Clear()
        Dim filenames() As String
        Dim filename As String
        Try
            ' DirectoryNotFoundException derives from IOException, so its Catch has to stay first.
            ' A missing folder falls back to C:\, while any other IO error, or a folder that may not
            ' be listed, leaves the list empty.
            filenames = System.IO.Directory.GetFiles(tbUglPfad.Text)    'Für alle Dateien in diesem Verzeichnis
        Catch ex As System.IO.DirectoryNotFoundException ' Wird ausgelöst wenn durch den oben gewählten Dateipfad kein gültiges Verzeichnis gefunden wird
            ' The text box itself is changed, so the fill methods later join file names with C:\
            ' as well.
            tbUglPfad.Text = "C:\" 'Verzeichnis ist nicht vorhanden, daher wird ein gültiges gesucht
            filenames = System.IO.Directory.GetFiles("C:\")
        Catch ex As Exception When TypeOf ex Is System.IO.IOException Or TypeOf ex Is UnauthorizedAccessException
            System.Windows.Forms.MessageBox.Show("Der letzte Pfad konnte nicht verarbeitet werden: " & vbCrLf & ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try
        For Each filename In filenames
            Dim DateiName As String = ""
            DateiName = My.Computer.FileSystem.GetName(filename)
            lbDateien.Items.Add(DateiName)
        Next
    End Sub

    ''' <summary>
    ''' Clicking the logo opens a fixed web address through the shell, which hands it to the default
    ''' browser.
    ''' </summary>
    Private Sub pbALVEDORLogo_Click(sender As Object, e As EventArgs) Handles pbALVEDORLogo.Click
        Process.Start("http://www.seldevik.de/")
    End Sub
End Class
