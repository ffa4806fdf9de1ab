Imports Microsoft.Win32

''' <summary>
''' One test a job, through Form1 as a user selects files in its list.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub StartUndSchließen()
        ' The form starts on the folder saved under this registry value, so seeding it with the
        ' test folder keeps the first listing inside Ordner, and a plain start must raise no
        ' message box.
        Registry.SetValue(Schlüssel, "LetzterPfad", Ordner)
        ' Dialoge closes each message box that opens while the form runs and records its title,
        ' and the Using stops its timer when the test ends.
        Using d As New Dialoge()
            Dim f As New Form1()
            f.Show()
            Application.DoEvents()
            Assert.True(f.Visible)
            Assert.False(f.IsDisposed)
            Assert.Empty(d.Titel)
            ' A folder that the user may not list: a message, an empty list, and the form stays.
            Dim gesperrt As String = System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Ordner, "gesperrt")).FullName
            ' chmod 000 takes every right away from the folder, but root may still list it, so the
            ' effective user is switched before the listing.
            Process.Start("chmod", "000 """ & gesperrt & """").WaitForExit()
            ' The effective user changes away from root only around the listing, and the Finally
            ' sets uid 0 again even if the listing throws, so the rest of the test and cleanup run
            ' as root.
            seteuid(65534)
            Try
                Liste(f, gesperrt)
            Finally
                seteuid(0)
            End Try
            ' Exactly one message box is expected, titled like the form itself, and the list stays
            ' empty instead of the form closing.
            Assert.Equal({f.Text}, d.Titel)
            Assert.Empty(f.lbDateien.Items)
            ' The bounds are taken before closing, joined as Top;Left;Height;Width with
            ' semicolons, the layout the form must write to Form1.Size when the button closes it.
            Dim größe As String = f.Top & ";" & f.Left & ";" & f.Height & ";" & f.Width
            f.btnSchließen.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(größe, Registry.GetValue(Schlüssel, "Form1.Size", ""))
        End Using
    End Sub

    <Fact>
    Public Sub AuftragZeigen()
        ' Auftrag writes the 04.00 order from Ugl, and the asserts below trace its KOP, ADR, POA,
        ' POT, POZ and END records field by field.
        Auftrag()
        Using d As New Dialoge()
            Dim f As Form1 = Zeige("auftrag.ugl")
            ' Dates arrive as yyyyMMdd and show as dd.MM.yyyy, so 20261224 becomes 24.12.2026, and
            ' the type code AN shows as its long text.
            Assert.Equal({"K100", "L200", "Anfrage des HW beim GH", "ANF-1", "Baustelle Nord", "VG-7", "24.12.2026", "EUR", "04.00", "Herr Meier", "01.12.2026"},
                {f.tbKundenNr.Text, f.tbLieferantenNr.Text, f.tbAnfrageart.Text, f.tbAnfrageNr.Text, f.tbKundenauftragstext.Text, f.tbVorgangsNr.Text, f.tbLieferDat.Text, f.tbWaehrungsKz.Text, f.tbVersion.Text, f.tbSachbearbeiter.Text, f.tbVorgangsDat.Text})
            Assert.Equal("Adressdaten", f.gbAdressdaten.Text)
            ' The fields of the first ADR record show, not the later Firma Z record, and the
            ' country reads Deutschland although no ADR column sets it.
            Assert.Equal({"Firma A", "Zweig B", "Abt C", "Hauptstr. 1", "Deutschland", "12345", "Berlin"},
                {f.tbName1.Text, f.tbName2.Text, f.tbName3.Text, f.tbStrasse.Text, f.tbLand.Text, f.tbPLZ.Text, f.tbOrt.Text})
            ' There is one grid row for each POA, POT, POZ and END record, in file order.
            Assert.Equal(4, f.dgvPositionsdaten.Rows.Count)
            ' Worked numbers: quantity 00000012500 shows 12,500; price 00000012345 with price unit
            ' 2 shows 1,23 €; total 00000002500 shows 25,00 €; and the unit price is 25 / 12.5 =
            ' 2,0000 €. The discount 01000 shows 10,00.
            Assert.Equal({"1", "10", "ART-1", "Kabel NYM 3x1,5", "12,500", "M", "1,23 €", "2,0000 €", "25,00 €", "10,00", "LV1", "Alternativposition", "Unterposition", "Bestellware"},
                f.dgvPositionsdaten.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) Zelle(f, 0, c.Name)))
            ' POT joins its three info texts with single spaces and fills LVNr from column 144.
            Assert.Equal({"Info eins Info zwei Info drei", "LV2"}, {Zelle(f, 1, "Positionstext"), Zelle(f, 1, "LVNr")})
            ' The POZ code CU shows as Kupfer, followed by its designation, and 00000000420
            ' becomes 4,20 €.
            Assert.Equal({"Kupfer / DEL 150", "4,20 €"}, {Zelle(f, 2, "Positionstext"), Zelle(f, 2, "NettoGesamtpreis")})
            Assert.Equal("Ende1 Ende2 Ende3 Ende4", Zelle(f, 3, "Positionstext"))
            ' Selecting a file stores its name under AusgewähltesItem.
            Assert.Equal("auftrag.ugl", Registry.GetValue(Schlüssel, "AusgewähltesItem", ""))
            ' Another folder empties the list; on Windows that raises SelectedIndexChanged with
            ' nothing selected.
            f.lbDateien.SelectedIndex = -1
            Application.DoEvents()
            ' An empty selection must pass without any message box.
            Assert.Empty(d.Titel)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RechnungZeigen()
        ' An RGD record makes the file an invoice. Amounts carry two implied decimals, so
        ' 00001190000 becomes 11900,00 €, and percentages do too, so 01900 becomes 19,00 %.
        Datei("rechnung.ugl",
            Satz("RGD", 4, "RE-1", 14, "RG", 16, "20261205", 24, "EUR", 27, "00001190000", 38, "00000190000", 49, "01900", 54, "00001000000", 65, "00000023800", 76, "00200", 81, "20261215", 113, "20270104", 121, "00001190000"),
            Satz("KOP", 4, "K100", 14, "L200", 24, "BE", 91, "LS-1", 106, "20261201", 117, "04.00"),
            Satz("POA", 4, "1", 24, "ART-1", 39, "00000002000", 50, "Dose", 142, "00000001000"),
            Satz("KOP", 4, "K100", 14, "L200", 24, "BE", 91, "LS-2", 106, "20261203", 117, "04.00"),
            Satz("POA", 4, "2", 24, "ART-2", 39, "00000001000", 50, "Schalter", 142, "00000000500"))
        Using d As New Dialoge()
            Dim f As Form1 = Zeige("rechnung.ugl")
            ' RG shows as Rechnung, and the number and date come from the RGD record, not the KOP.
            Assert.Equal({"Rechnung", "RE-1", "05.12.2026", "EUR", "04.00"}, {f.tbAnfrageart.Text, f.tbAnfrageNr.Text, f.tbVorgangsDat.Text, f.tbWaehrungsKz.Text, f.tbVersion.Text})
            ' For an invoice the address group box and its labels are renamed so the same text
            ' boxes can hold invoice figures.
            Assert.Equal({"Rechnungsdaten", "Brutto-RechBetrag:", "MwSt-%:", "SkontoDatum:"}, {f.gbAdressdaten.Text, f.lblName1.Text, f.lblName3.Text, f.lblOrt.Text})
            ' In order, the boxes hold the gross amount, VAT amount, VAT %, net amount, discount
            ' amount, discount %, discount date, the date at column 113 as net due date, and
            ' column 121 as the discount figure.
            Assert.Equal({"11900,00 €", "1900,00 €", "19,00 %", "10000,00 €", "238,00 €", "2,00 %", "15.12.2026", "04.01.2027", "11900,00 €"},
                {f.tbName1.Text, f.tbName2.Text, f.tbName3.Text, f.tbStrasse.Text, f.tbLand.Text, f.tbPLZ.Text, f.tbOrt.Text, f.tbNettoFaelligkeit.Text, f.tbSkonto.Text})
            ' The net due date box must be visible for an invoice.
            Assert.True(f.tbNettoFaelligkeit.Visible)
            ' The grid opens with an empty row. Each KOP then adds a row with its delivery note
            ' number (column 91) and date (column 106), followed by its POA rows. A POA without a
            ' second designation ends in a trailing space.
            Assert.Equal({"", "LSNr LS-1 vom 01.12.2026", "Dose ", "LSNr LS-2 vom 03.12.2026", "Schalter "},
                Enumerable.Range(0, f.dgvPositionsdaten.Rows.Count).Select(Function(i) Zelle(f, i, "Positionstext")))
            Assert.Empty(d.Titel)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LieferscheinZeigen()
        Datei("lieferschein.ugl",
            Satz("RGD", 4, "LS-9", 14, "LS", 16, "20261206"),
            Satz("KOP", 4, "K100", 14, "L200", 24, "BE", 26, "VG-26", 91, "VG-91", 106, "20261207", 114, "EUR", 117, "04.00", 122, "Frau Paul"),
            Satz("ADR", 4, "Firma A"),
            Satz("POA", 4, "1", 24, "ART-1", 39, "00000002000", 50, "Dose", 142, "00000001000"))
        Using d As New Dialoge()
            Dim f As Form1 = Zeige("lieferschein.ugl")
            ' For a delivery note, the number and date come from RGD (LS-9, 06.12.2026), the
            ' process number from KOP column 26 (VG-26, not VG-91), and the delivery date from
            ' column 106.
            Assert.Equal({"Lieferschein", "LS-9", "VG-26", "06.12.2026", "07.12.2026", "K100", "Frau Paul", "04.00"},
                {f.tbAnfrageart.Text, f.tbAnfrageNr.Text, f.tbVorgangsNr.Text, f.tbVorgangsDat.Text, f.tbLieferDat.Text, f.tbKundenNr.Text, f.tbSachbearbeiter.Text, f.tbVersion.Text})
            Assert.Equal({"Adressdaten", "Firma A"}, {f.gbAdressdaten.Text, f.tbName1.Text})
            Assert.Equal("Dose ", Zelle(f, 0, "Positionstext"))
            ' Unlike the invoice, no heading rows are added: one POA gives one row.
            Assert.Equal(1, f.dgvPositionsdaten.Rows.Count)
            Assert.Empty(d.Titel)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ÄltereVersionen()
        ' The same records are written under three older version numbers in column 117, so only
        ' the version decides how the columns are read.
        For Each version As String In {"03.01", "02.00", "01.00"}
            Datei(version & ".ugl",
                Satz("KOP", 4, "K" & version, 24, "BE", 106, "20261224", 117, version, 162, "20261201"),
                Satz("ADR", 4, "Firma A"),
                Satz("POA", 4, "1", 24, "ART-1", 39, "00000000005", 50, "Dose", 142, "00000002500", 181, "A", 182, "H", 183, "J", 184, "M", 191, "Z"),
                Satz("POT", 24, "Info", 144, "LV", 180, "Rest"),
                Satz("POZ", 24, "CU", 26, "DEL", 106, "00000015000", 117, "00000000420"))
        Next
        Using d As New Dialoge()
            Dim f As Form1 = Zeige("03.01.ugl")
            ' Under 03.01 the date at column 162 is set but the process date stays empty.
            Assert.Equal({"K03.01", "Lieferauftrag des HW beim GH", "24.12.2026", "", "03.01", "Firma A"}, {f.tbKundenNr.Text, f.tbAnfrageart.Text, f.tbLieferDat.Text, f.tbVorgangsDat.Text, f.tbVersion.Text, f.tbName1.Text})
            ' Quantity 00000000005 shows 5,000 and total 00000002500 shows 25,00 €, giving 25 / 5
            ' = 5,0000 € each. POT reads column 144 through the Rest at 180 as one LV field, and
            ' the POZ row has no text and 0,00 €.
            Assert.Equal({"5,000", "M", "5,0000 €", "25,00 €", "Alternativposition", "Hauptposition", "", "LV" & Space(34) & "Rest", "", "0,00 €"},
                {Zelle(f, 0, "PosMenge"), Zelle(f, 0, "Einheit"), Zelle(f, 0, "NettoEinzelpreis"), Zelle(f, 0, "NettoGesamtpreis"), Zelle(f, 0, "PosKennz"), Zelle(f, 0, "Positionstyp"), Zelle(f, 0, "Lagerkennzeichen"), Zelle(f, 1, "LVNr"), Zelle(f, 2, "Positionstext"), Zelle(f, 2, "NettoGesamtpreis")})
            Wähle(f, "02.00.ugl")
            Assert.Equal({"K02.00", "", "02.00", "Firma A"}, {f.tbKundenNr.Text, f.tbVorgangsDat.Text, f.tbVersion.Text, f.tbName1.Text})
            ' Under 02.00 the unit keeps two trailing blanks, and the same 00000002500 is read as
            ' a unit price of 2.500,0000 €.
            Assert.Equal({"M  ", "2.500,0000 €"}, {Zelle(f, 0, "Einheit"), Zelle(f, 0, "NettoEinzelpreis")})
            Wähle(f, "01.00.ugl")
            ' Under 01.00 the ADR record fills no name.
            Assert.Equal({"K01.00", "01.00", ""}, {f.tbKundenNr.Text, f.tbVersion.Text, f.tbName1.Text})
            Assert.Equal("Dose ", Zelle(f, 0, "Positionstext"))
            Assert.Empty(d.Titel)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FremdesFormat()
        Auftrag()
        ' One file has no UGL records at all; the other has a KOP that declares the unknown
        ' version 09.99.
        Datei("fremd.txt", "Irgendein Text", "noch eine Zeile")
        Datei("version.ugl", Satz("KOP", 117, "09.99"), Satz("POA", 4, "1"))
        Using d As New Dialoge()
            Dim f As Form1 = Zeige("fremd.txt")
            ' An unsupported format shows as red text in the type box, not as a message box.
            Assert.Equal("Dieses Dateiformat wird nicht unterstützt", f.tbAnfrageart.Text)
            Assert.Equal(Color.Red, f.tbAnfrageart.BackColor)
            Assert.Equal(0, f.dgvPositionsdaten.Rows.Count)
            Wähle(f, "auftrag.ugl")
            ' A valid file afterward resets the box to the gray 240,240,240.
            Assert.Equal(Color.FromArgb(240, 240, 240), f.tbAnfrageart.BackColor)
            Assert.Empty(d.Titel)
            Wähle(f, "version.ugl")
            ' The unknown version raises one message box, while its version text still shows and
            ' the other header fields stay empty.
            Assert.Equal({"Es konnte keine UGL Version ermittelt werden!"}, d.Titel)
            Assert.Equal({"09.99", ""}, {f.tbVersion.Text, f.tbKundenNr.Text})
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LeereDatei()
        Auftrag()
        ' With no records, Datei writes an empty file.
        Datei("leer.ugl")
        Using d As New Dialoge()
            Dim f As Form1 = Zeige("leer.ugl")
            Assert.Equal({"Fehlerhafte Datei"}, d.Titel)
            Wähle(f, "auftrag.ugl")
            ' The later valid file adds no second message and loads all four rows.
            Assert.Equal({"Fehlerhafte Datei"}, d.Titel)
            Assert.Equal("Anfrage des HW beim GH", f.tbAnfrageart.Text)
            Assert.Equal(4, f.dgvPositionsdaten.Rows.Count)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Starts the built program as its own process with a Windows path as first argument, in a
    ''' home of its own whose Mono registry shows what it stored.
    ''' </summary>
    <Fact>
    Public Sub Befehlszeile()
        Dim datei As String = Auftrag()
        ' HOME points here, so the program's registry file values.xml is written inside this
        ' folder and can be searched after the run.
        Dim heim As String = System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Ordner, "heim")).FullName
        ' Under MONO_IOMAP only a relative "C:\" makes the folder of that name that the program reads.
        Dim hier As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = heim
        System.IO.Directory.CreateDirectory("C:\")
        ' The working directory goes back at once, since other tests' relative paths would
        ' otherwise resolve inside heim.
        Environment.CurrentDirectory = hier
        ' The slashes become backslashes so the program gets a Windows-style path as its first
        ' argument.
        Dim start As New ProcessStartInfo("mono", """" & System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "garriLix.exe") & """ """ & datei.Replace("/", "\") & """") With {
            .UseShellExecute = False, .WorkingDirectory = heim}
        start.EnvironmentVariables("HOME") = heim
        Dim gespeichert As String = ""
        Using programm As Process = Process.Start(start)
            Dim bis As Date = Date.Now.AddSeconds(60)
            ' The loop polls every 500 ms for up to 60 seconds. It stops early once the stored
            ' file name appears or the program has exited.
            Do Until gespeichert.Contains(">auftrag.ugl<") Or Date.Now > bis Or programm.HasExited
                Threading.Thread.Sleep(500)
                ' Every values.xml under heim is read and joined, so the match does not depend on
                ' how deep the key's folder lies.
                gespeichert = String.Concat(System.IO.Directory.GetFiles(heim, "values.xml", System.IO.SearchOption.AllDirectories).Select(AddressOf System.IO.File.ReadAllText))
            Loop
            ' A program still running after the wait is killed; one that has exited is left alone.
            If Not programm.HasExited Then programm.Kill()
        End Using
        Assert.Contains(">auftrag.ugl<", gespeichert)
    End Sub

End Class
