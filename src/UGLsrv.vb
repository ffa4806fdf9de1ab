''' <summary>
''' Parses a fixed-width UGL text file, decoded with code page 437, into header, address and
''' position data. ReadVersion reads the version from a KOP record on the first or second line. The
''' other three readers take a version string of that form to choose their column layout.
''' ReadKopfdaten and ReadPositionen share the rechnung field: the header read decides whether the
''' position read keeps only POA, POT, END and POZ records or takes every line, so on one instance
''' the header must be read before the positions. Every reader opens the file again by path, and
''' values are turned into text: amounts are scaled from implied decimals and formatted with the
''' current culture, YYYYMMDD dates become DD.MM.YYYY, and codes are replaced by German labels.
''' </summary>
Class UGLsrv
    ''' <summary>
    ''' Set by ReadKopfdaten and read by ReadPositionen, so the two calls share state through this
    ''' instance. It becomes True only after an RGD header of type RG or GS. A KOP first line or an
    ''' LS header sets it to False. Any other first line leaves the value from the previous call in
    ''' place.
    ''' </summary>
    Dim rechnung As Boolean = False
    ''' <summary>
    ''' Only the first two lines are examined. A KOP first line wins, and an RGD first line defers
    ''' to a KOP second line at the same columns. Both lines are fetched before either test, so the
    ''' method needs at least two lines even when the first is already KOP. Example: a KOP line with
    ''' "04.00" at 117-121 yields "04.00", which the other readers compare exactly, so a spelling
    ''' such as "4.00" would match none of their version branches.
    ''' </summary>
    Friend Function ReadVersion(ByVal UGLPfad As String) As String
        Try
            ' The whole file is loaded even though only two lines are used. Every reader in this
            ' class decodes with code page 437, so the column positions agree between passes.
            Dim Lines() As String = System.IO.File.ReadAllLines(UGLPfad, System.Text.Encoding.GetEncoding(437))
            ' The column tests below apply to the text returned by
            ' Sonstiges.SonderzeichenEntfernen, not to the raw line, so every column number in
            ' this class refers to that output.
            Dim line As String = Sonstiges.SonderzeichenEntfernen(Lines(0))
            Dim linerg As String = Sonstiges.SonderzeichenEntfernen(Lines(1))
            ' Mid is 1-based and returns a shorter or empty string instead of throwing when the
            ' line is short. The version is the five characters starting at column 117 of the KOP
            ' record.
            If (Mid(line, 1, 3) = "KOP") Then
                Return Mid(line, 117, 5).Trim()
            ElseIf (Mid(line, 1, 3) = "RGD" And Mid(linerg, 1, 3) = "KOP") Then
                ' An RGD-first file carries its KOP record on the second line, so the version is
                ' read from there at the same columns 117-121.
                Return Mid(linerg, 117, 5).Trim()
            Else
                ' An empty result still lets ReadKopfdaten read an RGD header, because that path
                ' ignores the version. ReadPositionen and ReadAdressdaten match no branch with it,
                ' so they return an empty list and an empty address.
                Return ""
            End If

        Catch ex As Exception
            ' Rethrows unchanged, with the stack trace kept. A missing file or a file with too few
            ' lines surfaces to the caller.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Fills one KopfDaten from the first line, and for an RGD first line also from a KOP second
    ''' line. Version only chooses the column set for a KOP-first file; on the RGD path it is just
    ''' stored. The method also decides rechnung for the later ReadPositionen call, which is the
    ''' order dependency between the two.
    ''' </summary>
    Friend Function ReadKopfdaten(ByVal UGLPfad As String, ByVal Version As String) As KopfDaten
        Try
            ' Fields the chosen branch does not set keep the defaults of a new KopfDaten. For
            ' example, a KOP file older than 04.00 comes back with no VorgangsDat.
            Dim dtKopfDaten As New KopfDaten
            ' The file is read again here, independently of ReadVersion. Only the Version argument
            ' links the two calls.
            Dim Lines() As String = System.IO.File.ReadAllLines(UGLPfad, System.Text.Encoding.GetEncoding(437))
            Dim line As String = Sonstiges.SonderzeichenEntfernen(Lines(0))
            ' Lines(1) is fetched even for a KOP-first file, so a one-line file fails here with an
            ' index error before any field is read.
            Dim linerg As String = Sonstiges.SonderzeichenEntfernen(Lines(1))
            If (Mid(line, 1, 3) = "KOP") Then
                ' Resetting matters because the field outlives the call. After an RG or GS file on
                ' this instance, a KOP file would otherwise let every line through ReadPositionen.
                rechnung = False
                dtKopfDaten.VersionsNr = Version
                'Kopfdaten unformatiert einlesen
                If (Version = "04.00") Then
                    ' The three KOP branches agree on columns 4-161 and differ only after that.
                    ' 04.00 reads VorgangsDat at 162-169, 03.01 reads KennzeichenZuschnitt at 162,
                    ' and 02.00 and 01.00 stop at 161. Columns 117-121 hold the version, and none
                    ' of the branches reads them.
                    dtKopfDaten.KundenNr = Mid(line, 4, 10).Trim()
                    dtKopfDaten.LieferantenNr = Mid(line, 14, 10).Trim()
                    ' AnfrageArt keeps its two-letter code until the label mapping that follows
                    ' the version branches.
                    dtKopfDaten.AnfrageArt = Mid(line, 24, 2).Trim()
                    dtKopfDaten.AnfrageNr = Mid(line, 26, 15).Trim()
                    dtKopfDaten.Kundenauftragstext = Mid(line, 41, 50).Trim()
                    dtKopfDaten.VorgangsNr = Mid(line, 91, 15).Trim()
                    ' LieferDat is read as raw text and is rewritten below only when it is
                    ' non-empty after Trim.
                    dtKopfDaten.LieferDat = Mid(line, 106, 8).Trim()
                    dtKopfDaten.Waehrung = Mid(line, 114, 3).Trim()
                    dtKopfDaten.Sachbearbeiter = Mid(line, 122, 40).Trim()
                    ' Only 04.00 has a VorgangsDat in the KOP record. For KOP-first files of other
                    ' versions it is left unset.
                    dtKopfDaten.VorgangsDat = Mid(line, 162, 8).Trim()
                    'Datum formatieren
                    If (dtKopfDaten.LieferDat.Length > 0) Then
                        ' Converts YYYYMMDD to DD.MM.YYYY: characters 7-8 are the day, 5-6 the
                        ' month, 1-4 the year. The value is not checked. A value shorter than
                        ' eight characters yields partial pieces rather than an error.
                        dtKopfDaten.LieferDat = Mid(dtKopfDaten.LieferDat, 7, 2) + "." + Mid(dtKopfDaten.LieferDat, 5, 2) + "." + Mid(dtKopfDaten.LieferDat, 1, 4)
                    End If
                    If (dtKopfDaten.VorgangsDat.Length > 0) Then
                        ' Worked example of the same cut for VorgangsDat: raw 12345678 becomes
                        ' 78.56.1234, with day, month and year taken purely by position.
                        dtKopfDaten.VorgangsDat = Mid(dtKopfDaten.VorgangsDat, 7, 2) + "." + Mid(dtKopfDaten.VorgangsDat, 5, 2) + "." + Mid(dtKopfDaten.VorgangsDat, 1, 4)
                    End If

                ElseIf (Version = "03.01") Then
                    dtKopfDaten.KundenNr = Mid(line, 4, 10).Trim()
                    dtKopfDaten.LieferantenNr = Mid(line, 14, 10).Trim()
                    dtKopfDaten.AnfrageArt = Mid(line, 24, 2).Trim()
                    dtKopfDaten.AnfrageNr = Mid(line, 26, 15).Trim()
                    dtKopfDaten.Kundenauftragstext = Mid(line, 41, 50).Trim()
                    dtKopfDaten.VorgangsNr = Mid(line, 91, 15).Trim()
                    dtKopfDaten.LieferDat = Mid(line, 106, 8).Trim()
                    dtKopfDaten.Waehrung = Mid(line, 114, 3).Trim()
                    dtKopfDaten.Sachbearbeiter = Mid(line, 122, 40).Trim()
                    ' KennzeichenZuschnitt is stored as read, with no label mapping, and no other
                    ' branch fills it.
                    dtKopfDaten.KennzeichenZuschnitt = Mid(line, 162, 1).Trim()
                    'Datum formatieren
                    If (dtKopfDaten.LieferDat.Length > 0) Then
                        ' This layout has no VorgangsDat, so only LieferDat needs converting.
                        dtKopfDaten.LieferDat = Mid(dtKopfDaten.LieferDat, 7, 2) + "." + Mid(dtKopfDaten.LieferDat, 5, 2) + "." + Mid(dtKopfDaten.LieferDat, 1, 4)
                    End If

                ElseIf (Version = "02.00" Or Version = "01.00") Then
                    ' 01.00 and 02.00 are read identically. Only the stored VersionsNr tells them
                    ' apart afterwards.
                    dtKopfDaten.KundenNr = Mid(line, 4, 10).Trim()
                    dtKopfDaten.LieferantenNr = Mid(line, 14, 10).Trim()
                    dtKopfDaten.AnfrageArt = Mid(line, 24, 2).Trim()
                    dtKopfDaten.AnfrageNr = Mid(line, 26, 15).Trim()
                    dtKopfDaten.Kundenauftragstext = Mid(line, 41, 50).Trim()
                    dtKopfDaten.VorgangsNr = Mid(line, 91, 15).Trim()
                    dtKopfDaten.LieferDat = Mid(line, 106, 8).Trim()
                    dtKopfDaten.Waehrung = Mid(line, 114, 3).Trim()
                    ' Sachbearbeiter at 122-161 is the last field these versions read.
                    dtKopfDaten.Sachbearbeiter = Mid(line, 122, 40).Trim()
                    'Datum formatieren
                    If (dtKopfDaten.LieferDat.Length > 0) Then
                        dtKopfDaten.LieferDat = Mid(dtKopfDaten.LieferDat, 7, 2) + "." + Mid(dtKopfDaten.LieferDat, 5, 2) + "." + Mid(dtKopfDaten.LieferDat, 1, 4)
                    End If
                Else
                    ' For an unknown version this only shows a message. Execution continues, and
                    ' the method still returns a KopfDaten with VersionsNr set and the raw fields
                    ' unread.
                    System.Windows.Forms.MessageBox.Show("Entweder wird diese Version nicht unterstützt oder die Datei entspricht nicht der UGL Definition", "Es konnte keine UGL Version ermittelt werden!", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Codes with no match are left as the two letters read from the file.
                If (dtKopfDaten.AnfrageArt = "TB") Then
                    ' This mapping runs after every KOP branch, including the unsupported-version
                    ' one, where AnfrageArt was never read and so matches no code. The RGD path
                    ' sets its labels directly and does not come here.
                    dtKopfDaten.AnfrageArt = "Abrufauftrag des HW beim GH"
                ElseIf (dtKopfDaten.AnfrageArt = "AN") Then
                    dtKopfDaten.AnfrageArt = "Anfrage des HW beim GH"
                ElseIf (dtKopfDaten.AnfrageArt = "BE") Then
                    dtKopfDaten.AnfrageArt = "Lieferauftrag des HW beim GH"
                ElseIf (dtKopfDaten.AnfrageArt = "A0") Then
                    dtKopfDaten.AnfrageArt = "Abruf des HW beim GH zur Lieferung aus einem Abrufauftrag"
                ElseIf (dtKopfDaten.AnfrageArt = "A1") Then
                    dtKopfDaten.AnfrageArt = "Abruf des HW beim GH zur Lieferung aus einem Angebot"
                ElseIf (dtKopfDaten.AnfrageArt = "A2") Then
                    dtKopfDaten.AnfrageArt = "Erstellen eines Abrufauftrags aus einem Angebot (HW beim GH)"
                ElseIf (dtKopfDaten.AnfrageArt = "PA") Then
                    dtKopfDaten.AnfrageArt = "Preisangebot des GH zum HW"
                ElseIf (dtKopfDaten.AnfrageArt = "AB") Then
                    dtKopfDaten.AnfrageArt = "Auftragsbestätigung des GH zum HW"
                ElseIf (dtKopfDaten.AnfrageArt = "LS") Then
                    ' A KOP-first file with code LS gets the same label as an RGD header of type
                    ' LS. Its fields still come from the KOP columns above, including AnfrageNr at
                    ' 26-40.
                    dtKopfDaten.AnfrageArt = "Lieferschein"
                End If
            ElseIf (Mid(line, 1, 3) = "RGD") Then
                ' Columns 14-15 of the RGD record hold the document type and choose the branch
                ' below. A type other than LS, RG or GS leaves every field except VersionsNr unset
                ' and leaves rechnung as it was.
                dtKopfDaten.VersionsNr = Version
                'Kopfdaten unformatiert einlesen
                If (Mid(line, 14, 2) = "LS") Then
                    ' Clearing rechnung here keeps an earlier RG or GS read on this instance from
                    ' widening the position filter for this file.
                    rechnung = False
                    dtKopfDaten.AnfrageArt = "Lieferschein"
                    ' In the RGD record the number is ten characters at 4-13, immediately followed
                    ' by the type at 14-15.
                    dtKopfDaten.AnfrageNr = Mid(line, 4, 10).Trim()
                    ' The date follows the type at 16-23 in YYYYMMDD form and is converted just
                    ' below.
                    dtKopfDaten.VorgangsDat = Mid(line, 16, 8).Trim()
                    'Datum formatieren
                    If (dtKopfDaten.VorgangsDat.Length > 0) Then
                        ' LS headers convert only VorgangsDat from the RGD record. LieferDat is
                        ' converted further down, if the KOP line supplies one.
                        dtKopfDaten.VorgangsDat = Mid(dtKopfDaten.VorgangsDat, 7, 2) + "." + Mid(dtKopfDaten.VorgangsDat, 5, 2) + "." + Mid(dtKopfDaten.VorgangsDat, 1, 4)
                    End If

                    ' The KOP details are taken only when the second line is a KOP record.
                    ' Otherwise the LS header holds just the number and date from the RGD record.
                    If (Mid(linerg, 1, 3) = "KOP") Then
                        ' The two party numbers use the same columns as in a KOP-first file.
                        dtKopfDaten.KundenNr = Mid(linerg, 4, 10).Trim()
                        dtKopfDaten.LieferantenNr = Mid(linerg, 14, 10).Trim()
                        ' In this layout KOP columns 26-40 go to VorgangsNr, while AnfrageNr comes
                        ' from the RGD record. This differs from a file that starts with KOP.
                        dtKopfDaten.VorgangsNr = Mid(linerg, 26, 15).Trim()
                        ' AnfrageArt at 24-25 of the KOP record is not read here, because the RGD
                        ' type has already set it to Lieferschein.
                        dtKopfDaten.Kundenauftragstext = Mid(linerg, 41, 50).Trim()
                        dtKopfDaten.LieferDat = Mid(linerg, 106, 8).Trim()
                        ' Currency and Sachbearbeiter use the KOP-first columns 114-116 and
                        ' 122-161. No version check is made on this record.
                        dtKopfDaten.Waehrung = Mid(linerg, 114, 3).Trim()
                        dtKopfDaten.Sachbearbeiter = Mid(linerg, 122, 40).Trim()
                        'Datum formatieren
                        If (dtKopfDaten.LieferDat.Length > 0) Then
                            ' LieferDat is the only date taken from the KOP line on this path.
                            dtKopfDaten.LieferDat = Mid(dtKopfDaten.LieferDat, 7, 2) + "." + Mid(dtKopfDaten.LieferDat, 5, 2) + "." + Mid(dtKopfDaten.LieferDat, 1, 4)
                        End If
                    End If
                ElseIf (Mid(line, 14, 2) = "RG" Or Mid(line, 14, 2) = "GS") Then
                    ' Makes ReadPositionen accept every line of the file as an entry.
                    rechnung = True

                    ' RG and GS headers take everything from the RGD line: number 4-13, type
                    ' 14-15, date 16-23, currency 24-26, and amounts from column 27 on. The second
                    ' line is not consulted on this path.
                    dtKopfDaten.AnfrageNr = Mid(line, 4, 10).Trim()
                    dtKopfDaten.VorgangsDat = Mid(line, 16, 8).Trim()
                    dtKopfDaten.Waehrung = Mid(line, 24, 3).Trim()

                    ' The blank test compares against exactly eleven spaces. If the line ends
                    ' before column 27, Mid returns an empty string, which is not equal to the
                    ' blanks, so it still goes through NullEntfernen.
                    If (Mid(line, 27, 11) <> "           ") Then
                        ' Amount columns in order: Brutto 27-37, MwSt 38-48, MwStProzent 49-53,
                        ' Netto 54-64, Skonto 65-75, SkontoProzent 76-80.
                        dtKopfDaten.Brutto = Sonstiges.NullEntfernen(Mid(line, 27, 11).Trim())
                    End If
                    If (Mid(line, 38, 11) <> "           ") Then
                        dtKopfDaten.MwSt = Sonstiges.NullEntfernen(Mid(line, 38, 11).Trim())
                    End If
                    If (Mid(line, 49, 5) <> "     ") Then
                        ' Percent fields are five characters wide, so the blank test uses five
                        ' spaces.
                        dtKopfDaten.MwStProzent = Sonstiges.NullEntfernen(Mid(line, 49, 5).Trim())
                    End If
                    If (Mid(line, 54, 11) <> "           ") Then
                        dtKopfDaten.Netto = Sonstiges.NullEntfernen(Mid(line, 54, 11).Trim())
                    End If
                    If (Mid(line, 65, 11) <> "           ") Then
                        dtKopfDaten.Skonto = Sonstiges.NullEntfernen(Mid(line, 65, 11).Trim())
                    End If
                    If (Mid(line, 76, 5) <> "     ") Then
                        dtKopfDaten.SkontoProzent = Sonstiges.NullEntfernen(Mid(line, 76, 5).Trim())
                    End If
                    If (Mid(line, 121, 11) <> "           ") Then
                        ' SkontofaehigerBetrag sits at 121-131, after the two dates at 81-88 and
                        ' 113-120. Columns 89-112 are not read on this path.
                        dtKopfDaten.SkontofaehigerBetrag = Sonstiges.NullEntfernen(Mid(line, 121, 11).Trim())
                    End If
                    ' Amounts carry two implied decimals: raw 1234567 becomes 12345.67, formatted
                    ' with the current culture's separators. Only Brutto gets the euro sign. As
                    ' with the other fields, a one-character value stays unscaled.
                    If (CStr(dtKopfDaten.Brutto).Length > 1) Then
                        dtKopfDaten.Brutto = (CStr(System.Convert.ToDouble(dtKopfDaten.Brutto) / 100))
                        ' Unlike the other amounts, Brutto is handed to Format as that string
                        ' rather than converted to Double first.
                        dtKopfDaten.Brutto = Format(dtKopfDaten.Brutto, "###,###,##0.00 €")
                    End If
                    If (CStr(dtKopfDaten.MwSt).Length > 1) Then
                        dtKopfDaten.MwSt = (CStr(System.Convert.ToDouble(dtKopfDaten.MwSt) / 100))
                        dtKopfDaten.MwSt = Format(System.Convert.ToDouble(dtKopfDaten.MwSt), "###,###,##0.00")
                    End If
                    ' Percentages also carry two implied decimals: raw 1900 becomes 19.00.
                    If (CStr(dtKopfDaten.MwStProzent).Length > 1) Then
                        ' Two-digit values also pass the Length > 1 test: raw 19 becomes 0.19,
                        ' while raw 1900 becomes 19.00.
                        dtKopfDaten.MwStProzent = (CStr(System.Convert.ToDouble(dtKopfDaten.MwStProzent) / 100))
                        dtKopfDaten.MwStProzent = Format(System.Convert.ToDouble(dtKopfDaten.MwStProzent), "##0.00")
                    End If
                    If (CStr(dtKopfDaten.Netto).Length > 1) Then
                        ' Example: raw 1000000 becomes 10000.00, and the pattern adds group
                        ' separators.
                        dtKopfDaten.Netto = (CStr(System.Convert.ToDouble(dtKopfDaten.Netto) / 100))
                        dtKopfDaten.Netto = Format(System.Convert.ToDouble(dtKopfDaten.Netto), "###,###,##0.00")
                    End If
                    If (CStr(dtKopfDaten.Skonto).Length > 1) Then
                        ' Skonto, SkontoProzent and SkontofaehigerBetrag follow the same
                        ' divide-by-100 rule. The percentages get the shorter ##0.00 pattern.
                        dtKopfDaten.Skonto = (CStr(System.Convert.ToDouble(dtKopfDaten.Skonto) / 100))
                        dtKopfDaten.Skonto = Format(System.Convert.ToDouble(dtKopfDaten.Skonto), "###,###,##0.00")
                    End If
                    If (CStr(dtKopfDaten.SkontoProzent).Length > 1) Then
                        dtKopfDaten.SkontoProzent = (CStr(System.Convert.ToDouble(dtKopfDaten.SkontoProzent) / 100))
                        dtKopfDaten.SkontoProzent = Format(System.Convert.ToDouble(dtKopfDaten.SkontoProzent), "##0.00")
                    End If
                    If (CStr(dtKopfDaten.SkontofaehigerBetrag).Length > 1) Then
                        dtKopfDaten.SkontofaehigerBetrag = (CStr(System.Convert.ToDouble(dtKopfDaten.SkontofaehigerBetrag) / 100))
                        dtKopfDaten.SkontofaehigerBetrag = Format(System.Convert.ToDouble(dtKopfDaten.SkontofaehigerBetrag), "###,###,##0.00")
                    End If
                    ' Both dates stay raw until the formatting step below. The amount fields
                    ' between them are not dates.
                    dtKopfDaten.SkontoDatum = Mid(line, 81, 8).Trim()
                    ' Both dates stay raw here and are converted together with VorgangsDat below.
                    dtKopfDaten.NettoFaelligkeitsDatum = Mid(line, 113, 8).Trim()

                    ' Columns 14-15 are tested again instead of reusing the branch test. Only RG
                    ' and GS reach this point, so exactly one label is set.
                    If (Mid(line, 14, 2) = "RG") Then
                        dtKopfDaten.AnfrageArt = "Rechnung"
                    ElseIf (Mid(line, 14, 2) = "GS") Then
                        dtKopfDaten.AnfrageArt = "Gutschrift"
                    End If

                    'Datum formatieren
                    If (dtKopfDaten.VorgangsDat.Length > 0) Then
                        ' All three dates use the same positional YYYYMMDD to DD.MM.YYYY cut as
                        ' the KOP path.
                        dtKopfDaten.VorgangsDat = Mid(dtKopfDaten.VorgangsDat, 7, 2) + "." + Mid(dtKopfDaten.VorgangsDat, 5, 2) + "." + Mid(dtKopfDaten.VorgangsDat, 1, 4)
                    End If
                    If (dtKopfDaten.SkontoDatum.Length > 0) Then
                        ' SkontoDatum from 81-88 and NettoFaelligkeitsDatum from 113-120 are cut
                        ' the same way, and a blank raw value stays empty.
                        dtKopfDaten.SkontoDatum = Mid(dtKopfDaten.SkontoDatum, 7, 2) + "." + Mid(dtKopfDaten.SkontoDatum, 5, 2) + "." + Mid(dtKopfDaten.SkontoDatum, 1, 4)
                    End If
                    If (dtKopfDaten.NettoFaelligkeitsDatum.Length > 0) Then
                        dtKopfDaten.NettoFaelligkeitsDatum = Mid(dtKopfDaten.NettoFaelligkeitsDatum, 7, 2) + "." + Mid(dtKopfDaten.NettoFaelligkeitsDatum, 5, 2) + "." + Mid(dtKopfDaten.NettoFaelligkeitsDatum, 1, 4)
                    End If
                End If

            Else
                ' Unsupported files are reported through AnfrageArt rather than an exception.
                ' rechnung is not touched here.
                dtKopfDaten.AnfrageArt = "Dieses Dateiformat wird nicht unterstützt"
            End If
            ' Always returns an object. Callers detect problems through AnfrageArt or an empty
            ' VersionsNr, not through Nothing.
            Return dtKopfDaten
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Streams the file line by line and maps the first ADR record to an AdressDaten. Unlike
    ''' ReadKopfdaten, it does not load the whole file, and it stops reading at that record. Version
    ''' only decides whether the record's columns are read; it does not change which columns are
    ''' used.
    ''' </summary>
    Friend Function ReadAdressdaten(ByVal UGLPfad As String, ByVal Version As String) As AdressDaten
        Try
            Dim dtAdressdaten As New AdressDaten()
            'Lesen der Adressdaten und unsortierte Speicherung in das Struct Adressdaten
            Dim Reader As New System.IO.StreamReader(UGLPfad, System.Text.Encoding.GetEncoding(437))
            ' Peek is -1 at end of stream, so a file without an ADR line is read to the end.
            Do While Reader.Peek <> -1
                Dim line As String = Reader.ReadLine() 'reading single line
                ' The same SonderzeichenEntfernen step as in the other readers keeps the ADR
                ' columns in line with theirs.
                Dim zeile As String = Sonstiges.SonderzeichenEntfernen(line)
                ' Only the first ADR record is used, and the loop stops there. If no ADR record
                ' exists, the returned AdressDaten is left empty.
                If (Mid(zeile, 1, 3) = "ADR") Then
                    ' Version 01.00 is not listed. An ADR line in such a file still ends the loop,
                    ' with no fields filled.
                    If (Version = "04.00" Or Version = "03.01" Or Version = "02.00") Then
                        ' One layout serves 04.00, 03.01 and 02.00: three 30-character name lines
                        ' at 4, 34 and 64, the street at 94, then Land 124-126, PLZ 127-132 and
                        ' Ort 133-162.
                        dtAdressdaten.Name1 = Mid(zeile, 4, 30).Trim()
                        dtAdressdaten.Name2 = Mid(zeile, 34, 30).Trim()
                        dtAdressdaten.Name3 = Mid(zeile, 64, 30).Trim()
                        dtAdressdaten.Strasse = Mid(zeile, 94, 30).Trim()
                        dtAdressdaten.Land = Mid(zeile, 124, 3).Trim()
                        ' PLZ stays text, so leading zeros are kept.
                        dtAdressdaten.PLZ = Mid(zeile, 127, 6).Trim()
                        ' Ort ends at column 162, and nothing after it is read.
                        dtAdressdaten.Ort = Mid(zeile, 133, 30).Trim()
                        ' A blank country code is shown as "Deutschland". Any other code keeps its
                        ' three letters as read.
                        If (dtAdressdaten.Land = "") Then
                            dtAdressdaten.Land = "Deutschland"
                        End If
                    End If
                    Exit Do
                End If
            Loop
            ' Both the Exit Do and the end-of-file exit lead here, so the reader is closed on
            ' either normal path.
            Reader.Close()
            ' Returned even when no ADR line was found. All fields are then at their defaults.
            Return dtAdressdaten
        Catch ex As Exception
            ' Rethrown without a dialog. ReadPositionen, by contrast, shows the message first.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a flat list of position entries. Each line is filtered by record type, or accepted
    ''' whatever its type while rechnung is True, and is then parsed by the branch for Version. The
    ''' three version blocks are separate If statements, but their version strings do not overlap,
    ''' so an accepted line is parsed and added at most once. Field errors are rewrapped with the
    ''' 1-based line number, shown in a dialog and rethrown.
    ''' </summary>
    Friend Function ReadPositionen(ByVal UGLPfad As String, ByVal Version As String) As List(Of PositionsDaten)
        ' Declared outside the Try so the handler can close the file on errors.
        Dim Reader As System.IO.StreamReader = Nothing
        Try
            ' One entry per accepted line, in file order. POA, POT, END and POZ records share this
            ' list and are told apart by Kennzeichen.
            Dim Positionen As New List(Of PositionsDaten)
            Dim ZeilenNr As Integer = 0
            ' If opening fails, Reader is still Nothing and the handler skips Close.
            Reader = New System.IO.StreamReader(UGLPfad, System.Text.Encoding.GetEncoding(437))

            ' Peek returns -1 at end of stream, which ends the loop.
            While Reader.Peek <> -1
                ' The 1-based file line number, used in the error messages and in the first-line
                ' test for KOP.
                ZeilenNr = ZeilenNr + 1
                ' Inside the Peek loop, ReadLine returns each line in file order without its line
                ' terminator.
                Dim line As String = Reader.ReadLine() 'reading single line
                Dim zeile As String = Sonstiges.SonderzeichenEntfernen(line)
                ' A new entry is made for every line, including those the filter rejects. Only
                ' accepted lines reach the list.
                Dim dtPositionen As New PositionsDaten
                ' rechnung holds whatever the last ReadKopfdaten call on this instance left, so
                ' ReadKopfdaten must run on the same file first. While it is True, every line
                ' passes this filter whatever its record type. Records the version branch does not
                ' parse (RGD, ADR and the like) are still added as entries carrying only
                ' Kennzeichen.
                If (Mid(zeile, 1, 3) = "POA" Or (Mid(zeile, 1, 3) = "POT" Or Mid(zeile, 1, 3) = "END") Or (Mid(zeile, 1, 3) = "POZ") Or rechnung = True) Then
                    ' Kennzeichen comes from columns 1-3, and every later test in this branch keys
                    ' on it.
                    If (Version = "04.00") Then

                        dtPositionen.Kennzeichen = Mid(zeile, 1, 3)
                        If (dtPositionen.Kennzeichen = "KOP" And ZeilenNr <> 1) Then
                            ' A KOP record that is not the first line of the file becomes a
                            ' heading entry "LSNr <number> vom DD.MM.YYYY". The number comes from
                            ' columns 91-105 and the date from columns 106-113. KOP lines only
                            ' reach this point when rechnung is True, because the filter above
                            ' does not list KOP.
                            dtPositionen.ArtikelBezeichnung1 = "LSNr " + Mid(zeile, 91, 15).Trim + " vom " + Mid(zeile, 112, 2) + "." + Mid(zeile, 110, 2) + "." + Mid(zeile, 106, 4)
                        End If

                        ' Each POA field read sits in its own Try, so a failure names the column
                        ' and the file line. The new ArgumentException carries only that text, and
                        ' the original exception is not attached.
                        If (dtPositionen.Kennzeichen = "POA") Then 'Hauptposition einlesen
                            'Positiondaten einlesen
                            Try
                                ' The position numbers at 4-13 and 14-23 pass through
                                ' NullEntfernen. The article number at 24-38 is only trimmed.
                                dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosNr HW in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosNr GH in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelNr = Mid(zeile, 24, 15).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Artikelnummer in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 39, 11) <> "           ") Then
                                    ' The quantity is stored as raw digits from 39-49. Scaling by
                                    ' 1000 waits until all fields are read.
                                    dtPositionen.AuftragsMenge = Sonstiges.NullEntfernen(Mid(zeile, 39, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosMenge in der Zeile " & ZeilenNr)
                            End Try

                            Try
                                ' Two 40-character description blocks at 50-89 and 90-129.
                                dtPositionen.ArtikelBezeichnung1 = Mid(zeile, 50, 40).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstext in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelBezeichnung2 = Mid(zeile, 90, 40).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstext in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 130, 11) <> "           ") Then
                                    ' The list price at 130-140 stays raw. Its divisor depends on
                                    ' Preiseinheit, which is read next from column 141.
                                    dtPositionen.EinzelpreisBruttoJePE = Sonstiges.NullEntfernen(Mid(zeile, 130, 11).Trim())
                                End If
                            Catch ex As Exception
                                ' Each message names the column in German together with ZeilenNr,
                                ' which points the caller to the failing line.
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Listenpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 141, 1) <> " ") Then
                                    ' A blank column 141 leaves Preiseinheit untouched, so the
                                    ' divisor chosen later depends on the value a new
                                    ' PositionsDaten starts with.
                                    dtPositionen.Preiseinheit = Mid(zeile, 141, 1).Trim()
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Preiseinheit in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 142, 11) <> "           ") Then
                                    dtPositionen.NettoPosWertEP = Sonstiges.NullEntfernen(Mid(zeile, 142, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Netto Einzelpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' Reads the same columns as NettoPosWertEP. Both fields start from
                                ' the same raw total and differ only in the scaling below.
                                If (Mid(zeile, 142, 11) <> "           ") Then
                                    dtPositionen.NettoPosWertGes = Sonstiges.NullEntfernen(Mid(zeile, 142, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Netto Gesamtpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 153, 5) <> "     ") Then
                                    ' Two discounts, five characters each at 153-157 and 158-162,
                                    ' both with two implied decimals.
                                    dtPositionen.Rabatt1 = Sonstiges.NullEntfernen(Mid(zeile, 153, 5).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Rabatt in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 158, 5) <> "     ") Then
                                    dtPositionen.Rabatt2 = Sonstiges.NullEntfernen(Mid(zeile, 158, 5).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Rabatt in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' LVNr is 18 characters at 163-180. POT records carry it at 144.
                                dtPositionen.LVNr = Mid(zeile, 163, 18).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte LV-Nr. in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' Columns 181-183 are one-character flags that get German labels
                                ' after the scaling.
                                dtPositionen.PositionsKZ = Mid(zeile, 181, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosKennz. in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PosTyp = Mid(zeile, 182, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstyp in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.TechnischeKlärung = Mid(zeile, 183, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Technische Klärung in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' The unit of measure is at 184-186, followed by PreisKz at 187
                                ' and LagerKz at 188.
                                dtPositionen.Mengeneinheit = Mid(zeile, 184, 3).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Einheit in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 187, 1) <> " ") Then
                                    ' PreisKz is stored as read, and no label mapping follows for
                                    ' it.
                                    dtPositionen.PreisKz = Mid(zeile, 187, 1).Trim()
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Preiskennzeichen in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' LagerKz at 188 is the last column read for a 04.00 POA line.
                                dtPositionen.LagerKz = Mid(zeile, 188, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Lagerkennzeichen in der Zeile " & ZeilenNr)
                            End Try

                            ' The Length > 1 test means a one-character value such as "5" is
                            ' neither scaled nor formatted and is shown as read. Quantities carry
                            ' three implied decimals: raw 12500 becomes 12.500.
                            If (CStr(dtPositionen.AuftragsMenge).Length > 1) Then
                                dtPositionen.AuftragsMenge = (CStr(System.Convert.ToDouble(dtPositionen.AuftragsMenge) / 1000))
                                ' Three decimals plus group separators: 12.5 shows as 12.500 and
                                ' 1234.5 as 1,234.500, with the separators taken from the current
                                ' culture.
                                dtPositionen.AuftragsMenge = Format(System.Convert.ToDouble(dtPositionen.AuftragsMenge), "##,###,##0.000")
                            End If
                            If (CStr(dtPositionen.NettoPosWertEP).Length > 1) Then
                                dtPositionen.NettoPosWertEP = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertEP) / 100))
                                ' Order matters here. NettoPosWertEP was read from the same
                                ' columns as NettoPosWertGes, so the unit price is the total
                                ' divided by the quantity, and the quantity must already be scaled
                                ' by 1000 above. The quantity is parsed back from its formatted
                                ' text using the current culture. Example: raw total 2500 and raw
                                ' quantity 12500 give 25.00 / 12.5 = 2.0000.
                                dtPositionen.NettoPosWertEP = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertEP) / System.Convert.ToDouble(dtPositionen.AuftragsMenge)))
                                ' The unit price keeps four decimals, two more than the totals, so
                                ' a division such as 25.00 / 3 shows as 8.3333.
                                dtPositionen.NettoPosWertEP = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertEP), "###,###,##0.0000")
                            End If
                            If (CStr(dtPositionen.NettoPosWertGes).Length > 1) Then
                                ' Example: raw 2500 becomes 25.00. This field holds the same raw
                                ' digits NettoPosWertEP started from.
                                dtPositionen.NettoPosWertGes = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertGes) / 100))
                                dtPositionen.NettoPosWertGes = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertGes), "###,###,##0.00")
                            End If
                            If (CStr(dtPositionen.EinzelpreisBruttoJePE).Length > 1) Then
                                ' Preiseinheit adds a divisor on top of the two implied decimals:
                                ' 1 divides by 1000, 2 by 10000, 3 by 100000, anything else by
                                ' 100. Example: raw 12345 with Preiseinheit 2 gives 1.2345, shown
                                ' as 1.23. Preiseinheit must convert to a number here. This
                                ' conversion is outside the per-field Try blocks, so a failure
                                ' goes straight to the outer handler.
                                If (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 1) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 1000))
                                ElseIf (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 2) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 10000))
                                ElseIf (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 3) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 100000))
                                Else
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 100))
                                End If
                                ' Two decimals are shown whatever the divisor: raw 12345 with
                                ' Preiseinheit 3 gives 0.12345, shown as 0.12.
                                dtPositionen.EinzelpreisBruttoJePE = Format(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE), "###,###,##0.00")
                            End If
                            If (CStr(dtPositionen.Rabatt1).Length > 1) Then
                                dtPositionen.Rabatt1 = (CStr(System.Convert.ToDouble(dtPositionen.Rabatt1) / 100))
                                ' Example: raw 1500 becomes 15.00. Percent fields use the shorter
                                ' ##0.00 pattern.
                                dtPositionen.Rabatt1 = Format(System.Convert.ToDouble(dtPositionen.Rabatt1), "##0.00")
                            End If
                            If (CStr(dtPositionen.Rabatt2).Length > 1) Then
                                dtPositionen.Rabatt2 = (CStr(System.Convert.ToDouble(dtPositionen.Rabatt2) / 100))
                                dtPositionen.Rabatt2 = Format(System.Convert.ToDouble(dtPositionen.Rabatt2), "##0.00")
                            End If
                            ' A blank flag means a normal position. Codes other than "A" are left
                            ' as read.
                            If (dtPositionen.PositionsKZ = "") Then
                                dtPositionen.PositionsKZ = "Normalposition"
                            ElseIf (dtPositionen.PositionsKZ = "A") Then
                                dtPositionen.PositionsKZ = "Alternativposition"
                            End If

                            If (dtPositionen.PosTyp = "J") Then
                                ' Only J, U and H are mapped. A blank or any other letter is kept
                                ' as read.
                                dtPositionen.PosTyp = "Set-Hauptposition"
                            ElseIf (dtPositionen.PosTyp = "U") Then
                                dtPositionen.PosTyp = "Unterposition"
                            ElseIf (dtPositionen.PosTyp = "H") Then
                                dtPositionen.PosTyp = "Hauptposition"
                            End If

                            ' A blank field counts as "Nein". Other letters are left as read.
                            If (dtPositionen.TechnischeKlärung = "J") Then
                                dtPositionen.TechnischeKlärung = "Ja"
                            ElseIf (dtPositionen.TechnischeKlärung = "N" Or dtPositionen.TechnischeKlärung = "") Then
                                dtPositionen.TechnischeKlärung = "Nein"
                            End If

                            ' Codes other than L and B are left as read.
                            If (dtPositionen.LagerKz = "L") Then
                                dtPositionen.LagerKz = "Lagerware"
                            ElseIf (dtPositionen.LagerKz = "B") Then
                                dtPositionen.LagerKz = "Bestellware"
                            End If
                        End If
                        ' POT lines carry only position numbers and three info texts. None of the
                        ' price scaling below applies to them.
                        If (dtPositionen.Kennzeichen = "POT") Then
                            dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            ' POT position numbers use the same columns 4-23 as POA, followed by
                            ' three 40-character texts from 24 to 143.
                            dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            dtPositionen.Infotext1 = Mid(zeile, 24, 40).Trim()
                            dtPositionen.Infotext2 = Mid(zeile, 64, 40).Trim()
                            dtPositionen.Infotext3 = Mid(zeile, 104, 40).Trim()
                            ' LVNr here is exactly 18 characters at 144-161.
                            dtPositionen.LVNr = Mid(zeile, 144, 18).Trim()
                        End If
                        ' END lines hold four free-text blocks of 40 characters each and no
                        ' position numbers.
                        If (dtPositionen.Kennzeichen = "END") Then
                            dtPositionen.Zusatztext1 = Mid(zeile, 4, 40).Trim()
                            dtPositionen.Zusatztext2 = Mid(zeile, 44, 40).Trim()
                            dtPositionen.Zusatztext3 = Mid(zeile, 84, 40).Trim()
                            dtPositionen.Zusatztext4 = Mid(zeile, 124, 40).Trim()
                        End If
                        If (dtPositionen.Kennzeichen = "POZ") Then
                            dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            ' The type code is at 24-25 and an 80-character description at 26-105.
                            ' The code is replaced by a label in the mapping below.
                            dtPositionen.Zuschlagstyp = Mid(zeile, 24, 2).Trim()
                            dtPositionen.Zuschlagsbezeichnung = Mid(zeile, 26, 80).Trim()
                            ' POZ values are read without the blank test used for POA fields. The
                            ' scaling below tests Length > 0, so even a single digit is divided by
                            ' 100.
                            dtPositionen.Tagespreis = Sonstiges.NullEntfernen(Mid(zeile, 106, 11).Trim())
                            ' POZ fills NettoPosWertGes from 117-127, the same field POA fills
                            ' from 142-152, so both record types report their total in one field
                            ' of the result.
                            dtPositionen.NettoPosWertGes = Sonstiges.NullEntfernen(Mid(zeile, 117, 11).Trim())

                            'Umwandlung von Tagespreis und Auftragssumme, um es einlesen zu können
                            If (dtPositionen.Tagespreis.Length > 0) Then
                                ' Two implied decimals: raw 15000 becomes 150.00.
                                dtPositionen.Tagespreis = CStr(CDbl(dtPositionen.Tagespreis) / 100)
                                dtPositionen.Tagespreis = Format(CDbl(dtPositionen.Tagespreis), "###,###,##0.00")
                            End If
                            If (CStr(dtPositionen.NettoPosWertGes).Length > 0) Then
                                dtPositionen.NettoPosWertGes = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertGes) / 100))
                                ' Example: raw 4200 becomes 42.00. An empty value skips the
                                ' scaling.
                                dtPositionen.NettoPosWertGes = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertGes), "###,###,##0.00")
                            End If
                        End If

                        ' This mapping runs for every 04.00 entry, but only POZ lines fill
                        ' Zuschlagstyp. Unknown codes are kept as read.
                        If (dtPositionen.Zuschlagstyp = "01") Then
                            ' Codes are compared as trimmed from 24-25, so a one-character code
                            ' matches none of these two-character entries.
                            dtPositionen.Zuschlagstyp = "Verpackung"
                        ElseIf (dtPositionen.Zuschlagstyp = "02") Then
                            dtPositionen.Zuschlagstyp = "Versicherung"
                        ElseIf (dtPositionen.Zuschlagstyp = "03") Then
                            dtPositionen.Zuschlagstyp = "Teuerung"
                        ElseIf (dtPositionen.Zuschlagstyp = "04") Then
                            dtPositionen.Zuschlagstyp = "Recycling, Entsorgung"
                        ElseIf (dtPositionen.Zuschlagstyp = "05") Then
                            dtPositionen.Zuschlagstyp = "Schnittlängenzuschlag"
                        ElseIf (dtPositionen.Zuschlagstyp = "06") Then
                            dtPositionen.Zuschlagstyp = "Mindermengenzuschlag"
                        ElseIf (dtPositionen.Zuschlagstyp = "07") Then
                            dtPositionen.Zuschlagstyp = "Fracht"
                        ElseIf (dtPositionen.Zuschlagstyp = "99") Then
                            dtPositionen.Zuschlagstyp = "nicht definiert, Zuschlagsbezeichnung beachten"
                        ElseIf (dtPositionen.Zuschlagstyp = "CU") Then
                            dtPositionen.Zuschlagstyp = "Kupfer"
                        ElseIf (dtPositionen.Zuschlagstyp = "AU") Then
                            dtPositionen.Zuschlagstyp = "Gold"
                        ElseIf (dtPositionen.Zuschlagstyp = "PB") Then
                            dtPositionen.Zuschlagstyp = "Blei"
                        ElseIf (dtPositionen.Zuschlagstyp = "AL") Then
                            dtPositionen.Zuschlagstyp = "Aluminium"
                        ElseIf (dtPositionen.Zuschlagstyp = "CR") Then
                            dtPositionen.Zuschlagstyp = "Chrom"
                        End If
                        ' Entries are added only inside a matching version branch. For any other
                        ' version nothing is added, even when lines pass the filter.
                        Positionen.Add(dtPositionen)
                    End If

                    ' The 03.01 branch builds no KOP heading entry and does not parse POZ. Such
                    ' lines are added with only Kennzeichen set.
                    If (Version = "03.01") Then

                        dtPositionen.Kennzeichen = Mid(zeile, 1, 3)
                        ' 03.01 POA shares columns 4-182 and 184-186 with 04.00. It differs at 183
                        ' and reads Zuschnittdaten at 191 instead of PreisKz and LagerKz.
                        If (dtPositionen.Kennzeichen = "POA") Then 'Hauptposition einlesen
                            'Positiondaten einlesen
                            Try
                                dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosNr HW in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosNr GH in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelNr = Mid(zeile, 24, 15).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Artikelnummer in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 39, 11) <> "           ") Then
                                    ' The blank tests and raw reads here match the 04.00 branch.
                                    ' Only the later fields differ.
                                    dtPositionen.AuftragsMenge = Sonstiges.NullEntfernen(Mid(zeile, 39, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosMenge in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelBezeichnung1 = Mid(zeile, 50, 40).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstext in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelBezeichnung2 = Mid(zeile, 90, 40).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstext in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 130, 11) <> "           ") Then
                                    dtPositionen.EinzelpreisBruttoJePE = Sonstiges.NullEntfernen(Mid(zeile, 130, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Listenpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 141, 1) <> " ") Then
                                    dtPositionen.Preiseinheit = Mid(zeile, 141, 1).Trim()
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Preiseinheit in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 142, 11) <> "           ") Then
                                    dtPositionen.NettoPosWertEP = Sonstiges.NullEntfernen(Mid(zeile, 142, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Netto Einzelpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 142, 11) <> "           ") Then
                                    dtPositionen.NettoPosWertGes = Sonstiges.NullEntfernen(Mid(zeile, 142, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Netto Gesamtpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 153, 5) <> "     ") Then
                                    dtPositionen.Rabatt1 = Sonstiges.NullEntfernen(Mid(zeile, 153, 5).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Rabatt in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 158, 5) <> "     ") Then
                                    dtPositionen.Rabatt2 = Sonstiges.NullEntfernen(Mid(zeile, 158, 5).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Rabatt in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' LVNr is 163-180, as in 04.00. Only POT records in this version
                                ' read the longer tail of the line.
                                dtPositionen.LVNr = Mid(zeile, 163, 18).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte LV-Nr. in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PositionsKZ = Mid(zeile, 181, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionskennzeichen in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PosTyp = Mid(zeile, 182, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstyp in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' Column 183 holds TechnischeKlärung in 04.00. Here it goes to
                                ' InternReserviert and is not mapped to text.
                                dtPositionen.InternReserviert = Mid(zeile, 183, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Intern Reserviert in der Zeile " & ZeilenNr)
                            End Try

                            Try
                                ' Mengeneinheit is trimmed here, as in 04.00, whereas 02.00 and
                                ' 01.00 keep its padding.
                                dtPositionen.Mengeneinheit = Mid(zeile, 184, 3).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Mengeneinheit in der Zeile " & ZeilenNr)
                            End Try

                            Try
                                ' Zuschnittdaten sits at column 191. Columns 187-190 are not read
                                ' in this version.
                                dtPositionen.Zuschnittdaten = Mid(zeile, 191, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Zuschnittsdaten in der Zeile " & ZeilenNr)
                            End Try

                            If (CStr(dtPositionen.AuftragsMenge).Length > 1) Then
                                dtPositionen.AuftragsMenge = (CStr(System.Convert.ToDouble(dtPositionen.AuftragsMenge) / 1000))
                                ' The quantity is scaled and formatted before the unit price uses
                                ' it, as in 04.00.
                                dtPositionen.AuftragsMenge = Format(System.Convert.ToDouble(dtPositionen.AuftragsMenge), "##,###,##0.000")
                            End If
                            If (CStr(dtPositionen.NettoPosWertEP).Length > 1) Then
                                dtPositionen.NettoPosWertEP = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertEP) / 100))
                                ' Same derivation as in the 04.00 branch. It needs AuftragsMenge
                                ' already scaled and formatted above, and divides the scaled total
                                ' by it.
                                dtPositionen.NettoPosWertEP = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertEP) / System.Convert.ToDouble(dtPositionen.AuftragsMenge)))
                                dtPositionen.NettoPosWertEP = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertEP), "###,###,##0.0000")
                            End If
                            If (CStr(dtPositionen.NettoPosWertGes).Length > 1) Then
                                dtPositionen.NettoPosWertGes = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertGes) / 100))
                                dtPositionen.NettoPosWertGes = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertGes), "###,###,##0.00")
                            End If
                            If (CStr(dtPositionen.EinzelpreisBruttoJePE).Length > 1) Then
                                ' The Preiseinheit divisors match the 04.00 branch.
                                If (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 1) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 1000))
                                ElseIf (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 2) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 10000))
                                ElseIf (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 3) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 100000))
                                Else
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 100))
                                End If
                                dtPositionen.EinzelpreisBruttoJePE = Format(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE), "###,###,##0.00")
                            End If
                            If (CStr(dtPositionen.Rabatt1).Length > 1) Then
                                dtPositionen.Rabatt1 = (CStr(System.Convert.ToDouble(dtPositionen.Rabatt1) / 100))
                                dtPositionen.Rabatt1 = Format(System.Convert.ToDouble(dtPositionen.Rabatt1), "##0.00")
                            End If
                            If (CStr(dtPositionen.Rabatt2).Length > 1) Then
                                dtPositionen.Rabatt2 = (CStr(System.Convert.ToDouble(dtPositionen.Rabatt2) / 100))
                                dtPositionen.Rabatt2 = Format(System.Convert.ToDouble(dtPositionen.Rabatt2), "##0.00")
                            End If
                            ' Only PositionsKZ and PosTyp get labels in this version.
                            ' InternReserviert and Zuschnittdaten stay as read, and there is no
                            ' LagerKz or TechnischeKlärung mapping.
                            If (dtPositionen.PositionsKZ = "") Then
                                dtPositionen.PositionsKZ = "Normalposition"
                            ElseIf (dtPositionen.PositionsKZ = "A") Then
                                dtPositionen.PositionsKZ = "Alternativposition"
                            End If

                            If (dtPositionen.PosTyp = "J") Then
                                dtPositionen.PosTyp = "Set-Hauptposition"
                            ElseIf (dtPositionen.PosTyp = "U") Then
                                dtPositionen.PosTyp = "Unterposition"
                            ElseIf (dtPositionen.PosTyp = "H") Then
                                dtPositionen.PosTyp = "Hauptposition"
                            End If
                        End If
                        ' POT reads the same columns as in 04.00, except for the longer LVNr
                        ' below.
                        If (dtPositionen.Kennzeichen = "POT") Then
                            dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            dtPositionen.Infotext1 = Mid(zeile, 24, 40).Trim()
                            dtPositionen.Infotext2 = Mid(zeile, 64, 40).Trim()
                            dtPositionen.Infotext3 = Mid(zeile, 104, 40).Trim()
                            ' With length 161, Mid returns everything from column 144 to the end
                            ' of the line, which is more than the 18 characters read in 04.00.
                            dtPositionen.LVNr = Mid(zeile, 144, 161).Trim()
                        End If
                        ' END lines are read exactly as in 04.00.
                        If (dtPositionen.Kennzeichen = "END") Then
                            dtPositionen.Zusatztext1 = Mid(zeile, 4, 40).Trim()
                            dtPositionen.Zusatztext2 = Mid(zeile, 44, 40).Trim()
                            dtPositionen.Zusatztext3 = Mid(zeile, 84, 40).Trim()
                            dtPositionen.Zusatztext4 = Mid(zeile, 124, 40).Trim()
                        End If

                        ' Every accepted line is added, whether or not its Kennzeichen matched one
                        ' of the blocks above. This version also has no Zuschlagstyp mapping.
                        Positionen.Add(dtPositionen)
                    End If

                    ' Version 01.00 shares the 02.00 layout. The ADR reader, by contrast, does not
                    ' accept 01.00.
                    If (Version = "02.00" Or Version = "01.00") Then
                        'Lesen der Positionsdaten und unsortierte Speicherung in das Struct Positionen
                        dtPositionen.Kennzeichen = Mid(zeile, 1, 3)

                        ' Same heading entry as in 04.00. It only appears when rechnung lets KOP
                        ' lines through.
                        If (dtPositionen.Kennzeichen = "KOP" And ZeilenNr <> 1) Then
                            dtPositionen.ArtikelBezeichnung1 = "LSNr " + Mid(zeile, 91, 15).Trim + " vom " + Mid(zeile, 112, 2) + "." + Mid(zeile, 110, 2) + "." + Mid(zeile, 106, 4)
                        End If

                        ' 02.00 and 01.00 POA stop at column 186: no flag is read at 183, and
                        ' nothing is read after the unit of measure.
                        If (dtPositionen.Kennzeichen = "POA") Then
                            'Positiondaten einlesen
                            Try
                                ' Same per-field Try pattern and messages as in the newer
                                ' versions.
                                dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosNr HW in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosNr GH in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelNr = Mid(zeile, 24, 15).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Artikelnummer in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 39, 11) <> "           ") Then
                                    dtPositionen.AuftragsMenge = Sonstiges.NullEntfernen(Mid(zeile, 39, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte PosMenge in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelBezeichnung1 = Mid(zeile, 50, 40).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstext in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.ArtikelBezeichnung2 = Mid(zeile, 90, 40).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstext in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 130, 11) <> "           ") Then
                                    dtPositionen.EinzelpreisBruttoJePE = Sonstiges.NullEntfernen(Mid(zeile, 130, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Listenpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 141, 1) <> " ") Then
                                    dtPositionen.Preiseinheit = Mid(zeile, 141, 1).Trim()
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Preiseinheit in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 142, 11) <> "           ") Then
                                    dtPositionen.NettoPosWertEP = Sonstiges.NullEntfernen(Mid(zeile, 142, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Netto Einzelpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 142, 11) <> "           ") Then
                                    dtPositionen.NettoPosWertGes = Sonstiges.NullEntfernen(Mid(zeile, 142, 11).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Netto Gesamtpreis in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 153, 5) <> "     ") Then
                                    dtPositionen.Rabatt1 = Sonstiges.NullEntfernen(Mid(zeile, 153, 5).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Rabatt in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                If (Mid(zeile, 158, 5) <> "     ") Then
                                    dtPositionen.Rabatt2 = Sonstiges.NullEntfernen(Mid(zeile, 158, 5).Trim())
                                End If
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Rabatt in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.LVNr = Mid(zeile, 163, 18).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte LV-Nr. in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PositionsKZ = Mid(zeile, 181, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionskennzeichen in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                dtPositionen.PosTyp = Mid(zeile, 182, 1).Trim()
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Positionstyp in der Zeile " & ZeilenNr)
                            End Try
                            Try
                                ' Not trimmed in this version, so the three characters keep any
                                ' padding.
                                dtPositionen.Mengeneinheit = Mid(zeile, 184, 3)
                            Catch ex As Exception
                                Throw New ArgumentException("Ungültiges Zeichen in der Spalte Mengeneinheit in der Zeile " & ZeilenNr)
                            End Try

                            ' Here the quantity scaling wraps the unit-price step. In 03.01 and
                            ' 04.00 the two are separate blocks.
                            If (CStr(dtPositionen.AuftragsMenge).Length > 1) Then
                                dtPositionen.AuftragsMenge = (CStr(System.Convert.ToDouble(dtPositionen.AuftragsMenge) / 1000))
                                dtPositionen.AuftragsMenge = Format(System.Convert.ToDouble(dtPositionen.AuftragsMenge), "##,###,##0.000")
                                ' In 02.00 and 01.00 the unit price is derived only when the
                                ' quantity has more than one character. Otherwise NettoPosWertEP
                                ' keeps the raw digits as read.
                                If (CStr(dtPositionen.NettoPosWertEP).Length > 1) Then
                                    ' Example: raw quantity 12500 and raw total 2500 give 25.00 /
                                    ' 12.5 = 2.0000, the same result as in the newer versions.
                                    dtPositionen.NettoPosWertEP = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertEP) / 100))
                                    dtPositionen.NettoPosWertEP = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertEP) / System.Convert.ToDouble(dtPositionen.AuftragsMenge)))
                                    dtPositionen.NettoPosWertEP = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertEP), "###,###,##0.0000")
                                End If
                            End If

                            ' NettoPosWertGes is scaled whatever the length of the quantity,
                            ' unlike the unit price nested above. Example: raw 2500 becomes 25.00.
                            If (CStr(dtPositionen.NettoPosWertGes).Length > 1) Then
                                dtPositionen.NettoPosWertGes = (CStr(System.Convert.ToDouble(dtPositionen.NettoPosWertGes) / 100))
                                dtPositionen.NettoPosWertGes = Format(System.Convert.ToDouble(dtPositionen.NettoPosWertGes), "###,###,##0.00")
                            End If
                            ' Same Preiseinheit divisors as in the other versions.
                            If (CStr(dtPositionen.EinzelpreisBruttoJePE).Length > 1) Then
                                If (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 1) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 1000))
                                ElseIf (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 2) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 10000))
                                ElseIf (System.Convert.ToDouble(dtPositionen.Preiseinheit) = 3) Then
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 100000))
                                Else
                                    dtPositionen.EinzelpreisBruttoJePE = (CStr(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE) / 100))
                                End If
                                dtPositionen.EinzelpreisBruttoJePE = Format(System.Convert.ToDouble(dtPositionen.EinzelpreisBruttoJePE), "###,###,##0.00")
                            End If
                            If (CStr(dtPositionen.Rabatt1).Length > 1) Then
                                dtPositionen.Rabatt1 = (CStr(System.Convert.ToDouble(dtPositionen.Rabatt1) / 100))
                                dtPositionen.Rabatt1 = Format(System.Convert.ToDouble(dtPositionen.Rabatt1), "##0.00")
                            End If
                            If (CStr(dtPositionen.Rabatt2).Length > 1) Then
                                dtPositionen.Rabatt2 = (CStr(System.Convert.ToDouble(dtPositionen.Rabatt2) / 100))
                                dtPositionen.Rabatt2 = Format(System.Convert.ToDouble(dtPositionen.Rabatt2), "##0.00")
                            End If
                            ' Same PositionsKZ and PosTyp labels as in the other versions.
                            If (dtPositionen.PositionsKZ = "") Then
                                dtPositionen.PositionsKZ = "Normalposition"
                            ElseIf (dtPositionen.PositionsKZ = "A") Then
                                dtPositionen.PositionsKZ = "Alternativposition"
                            End If

                            If (dtPositionen.PosTyp = "J") Then
                                dtPositionen.PosTyp = "Set-Hauptposition"
                            ElseIf (dtPositionen.PosTyp = "U") Then
                                dtPositionen.PosTyp = "Unterposition"
                            ElseIf (dtPositionen.PosTyp = "H") Then
                                dtPositionen.PosTyp = "Hauptposition"
                            End If
                        End If
                        If (dtPositionen.Kennzeichen = "POT") Then
                            ' POT position numbers and texts use the same columns as in the newer
                            ' versions.
                            dtPositionen.PosNrHw = Sonstiges.NullEntfernen(Mid(zeile, 4, 10).Trim())
                            dtPositionen.PosNrGH = Sonstiges.NullEntfernen(Mid(zeile, 14, 10).Trim())
                            dtPositionen.Infotext1 = Mid(zeile, 24, 40).Trim()
                            dtPositionen.Infotext2 = Mid(zeile, 64, 40).Trim()
                            dtPositionen.Infotext3 = Mid(zeile, 104, 40).Trim()
                            ' As in 03.01, this takes the rest of the line from column 144.
                            dtPositionen.LVNr = Mid(zeile, 144, 161).Trim()
                        End If
                        If (dtPositionen.Kennzeichen = "END") Then
                            dtPositionen.Zusatztext1 = Mid(zeile, 4, 40).Trim()
                            dtPositionen.Zusatztext2 = Mid(zeile, 44, 40).Trim()
                            dtPositionen.Zusatztext3 = Mid(zeile, 84, 40).Trim()
                            dtPositionen.Zusatztext4 = Mid(zeile, 124, 40).Trim()
                        End If
                        ' Entries are appended in file order, so POT, END and POZ entries stay
                        ' next to the positions around them in the file.
                        Positionen.Add(dtPositionen)

                    End If
                End If

            End While
            ' Closed here on the normal path; the handler closes the file on errors.
            Reader.Close()
            ' An empty list means no line matched the filter for a supported version.
            Return Positionen
        Catch ex As Exception
            ' The message is shown before the exception is rethrown, so the caller sees the dialog
            ' and then receives the exception as well. The file is closed first.
            If (Not Reader Is Nothing) Then Reader.Close()
            ' ex.Message is either the column-specific text built above, when a field Try failed,
            ' or the original message for errors outside those blocks, such as the Preiseinheit
            ' conversion or the scaling steps.
            Windows.Forms.MessageBox.Show(ex.Message, "UGL Fehlerhaft - Einlesen nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Throw without an argument passes on the rewrapped ArgumentException or the original
            ' exception unchanged.
            Throw
        End Try
    End Function
End Class
