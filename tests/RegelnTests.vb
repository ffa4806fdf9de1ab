''' <summary>
''' The rules that the jobs rest on, through UGLsrv, PositionsDaten and Sonstiges.
''' </summary>
Public Class RegelnTests

    ''' <summary>
    ''' A KOP record declaring 04.00 is put in front of the given records, and the file is parsed as
    ''' version 04.00.
    ''' </summary>
    Private Shared Function Positionen(name As String, ParamArray zeilen() As String) As List(Of PositionsDaten)
        Return New UGLsrv().ReadPositionen(Datei(name, {Satz("KOP", 117, "04.00")}.Concat(zeilen).ToArray()), "04.00")
    End Function

    <Fact>
    Public Sub MengenUndPreise()
        ' Worked numbers: quantity 00000012500 gives 12.5; price 00000123456 with unit 1 gives
        ' 123.46; total 00000002500 gives 25, so 25 / 12.5 = 2 each; discounts 01050 and 00500
        ' give 10.5 and 5.
        Dim p As List(Of PositionsDaten) = Positionen("preise.ugl",
            Satz("POA", 39, "00000012500", 130, "00000123456", 141, "1", 142, "00000002500", 153, "01050", 158, "00500"),
            Satz("POA", 39, "00001234567", 130, "00000012345", 141, "2", 142, "00000370370"),
            Satz("POA", 39, "00000001000", 130, "00001234567", 141, "3"),
            Satz("POA", 39, "00000001000", 130, "00000012345", 141, "5"),
            Satz("POA", 39, "00000000005", 130, "00000000007", 142, "00000000009", 153, "00003"))
        Assert.Equal({12.5D, 123.46D, 2D, 25D, 10.5D, 5D}, {p(0).AuftragsMenge, p(0).EinzelpreisBruttoJePE, p(0).NettoPosWertEP, p(0).NettoPosWertGes, p(0).Rabatt1, p(0).Rabatt2})
        ' With unit 2, 00000012345 gives 1.23, and total 00000370370 gives 3703.7, so 3703.7 /
        ' 1234.567 = 3 each.
        Assert.Equal({1234.567D, 1.23D, 3D, 3703.7D}, {p(1).AuftragsMenge, p(1).EinzelpreisBruttoJePE, p(1).NettoPosWertEP, p(1).NettoPosWertGes})
        Assert.Equal(12.35D, p(2).EinzelpreisBruttoJePE)
        Assert.Equal(123.45D, p(3).EinzelpreisBruttoJePE)
        ' With no price unit at column 141, the raw numbers stay unscaled (00000000005 is 5, 00003
        ' is 3), and the unit price equals the total.
        Assert.Equal({5D, 7D, 9D, 9D, 3D}, {p(4).AuftragsMenge, p(4).EinzelpreisBruttoJePE, p(4).NettoPosWertEP, p(4).NettoPosWertGes, p(4).Rabatt1})
    End Sub

    <Fact>
    Public Sub Positionskennzeichen()
        Dim zuschläge = {"01", "Verpackung", "02", "Versicherung", "03", "Teuerung", "04", "Recycling, Entsorgung", "05", "Schnittlängenzuschlag",
            "06", "Mindermengenzuschlag", "07", "Fracht", "99", "nicht definiert, Zuschlagsbezeichnung beachten", "CU", "Kupfer", "AU", "Gold",
            "PB", "Blei", "AL", "Aluminium", "CR", "Chrom", "ZZ", "ZZ"}
        Dim p As List(Of PositionsDaten) = Positionen("kennzeichen.ugl",
            {Satz("POA", 182, "JJ", 188, "L"), Satz("POA", 181, "AUN", 188, "B"), Satz("POA", 181, "XH", 188, "X"), Satz("POA", 182, "XX")}.Concat(
            Enumerable.Range(0, zuschläge.Length \ 2).Select(Function(i) Satz("POZ", 24, zuschläge(2 * i), 117, "00000000100"))).ToArray())
        ' Column 181 blank gives Normalposition, A gives Alternativposition, and an unknown code
        ' such as X is echoed. Columns 182, 183 and 188 work the same way, with 188 blank giving
        ' an empty text.
        Assert.Equal({"Normalposition", "Alternativposition", "X", "Normalposition"}, p.Take(4).Select(Function(x) x.PositionsKZ))
        Assert.Equal({"Set-Hauptposition", "Unterposition", "Hauptposition", "X"}, p.Take(4).Select(Function(x) x.PosTyp))
        Assert.Equal({"Ja", "Nein", "Nein", "X"}, p.Take(4).Select(Function(x) x.TechnischeKlärung))
        Assert.Equal({"Lagerware", "Bestellware", "X", ""}, p.Take(4).Select(Function(x) x.LagerKz))
        ' Each POZ code in column 24 maps to its name, and the unknown ZZ is echoed.
        Assert.Equal(Enumerable.Range(0, zuschläge.Length \ 2).Select(Function(i) zuschläge(2 * i + 1)), p.Skip(4).Select(Function(x) x.Zuschlagstyp))
    End Sub

    <Fact>
    Public Sub Anfragearten()
        Dim arten = {"TB", "Abrufauftrag des HW beim GH", "AN", "Anfrage des HW beim GH", "BE", "Lieferauftrag des HW beim GH",
            "A0", "Abruf des HW beim GH zur Lieferung aus einem Abrufauftrag", "A1", "Abruf des HW beim GH zur Lieferung aus einem Angebot",
            "A2", "Erstellen eines Abrufauftrags aus einem Angebot (HW beim GH)", "PA", "Preisangebot des GH zum HW",
            "AB", "Auftragsbestätigung des GH zum HW", "LS", "Lieferschein", "XX", "XX"}
        For i As Integer = 0 To arten.Length - 1 Step 2
            ' One file name is rewritten on each pass, and an unknown type such as XX is echoed.
            Dim pfad As String = Datei("art.ugl", Satz("KOP", 24, arten(i), 117, "04.00"), "END")
            Assert.Equal(arten(i + 1), New UGLsrv().ReadKopfdaten(pfad, "04.00").AnfrageArt)
        Next
        ' The RGD code GS gives Gutschrift although the KOP type column is blank.
        Dim gutschrift As String = Datei("gutschrift.ugl", Satz("RGD", 14, "GS"), Satz("KOP", 117, "04.00"))
        Assert.Equal("Gutschrift", New UGLsrv().ReadKopfdaten(gutschrift, "04.00").AnfrageArt)
    End Sub

    <Fact>
    Public Sub Positionstext()
        ' The text depends on the Kennzeichen: POA joins both designations, POZ joins type and
        ' designation with " / ", and KOP gives the first designation. The unmatched " POA" and
        ' Nothing give an empty text.
        Dim texte = {"POA", "POZ", "POZ", "POT", "END", "KOP", "ADR", " POA", Nothing}.Select(Function(k) New PositionsDaten With {
            .Kennzeichen = k, .ArtikelBezeichnung1 = "A", .ArtikelBezeichnung2 = "B", .Zuschlagstyp = "Kupfer", .Zuschlagsbezeichnung = If(k = "POZ", "DEL", Nothing),
            .Infotext1 = "I1", .Infotext3 = "I3", .Zusatztext1 = "Z1", .Zusatztext2 = "Z2", .Zusatztext3 = "Z3", .Zusatztext4 = "Z4"}).ToList()
        ' The second POZ loses its designation, so the type stands alone.
        texte(2).Zuschlagsbezeichnung = Nothing
        ' POT joins Infotext1, 2 and 3 with spaces even though 2 is empty, which is where "I1  I3"
        ' gets its double space.
        Assert.Equal({"A B", "Kupfer / DEL", "Kupfer", "I1  I3", "Z1 Z2 Z3 Z4", "A", "", "", ""}, texte.Select(Function(p) p.Positionstext))
    End Sub

    <Fact>
    Public Sub Sonstiges()
        ' Leading zeros go, but a lone 0 stays, inner and trailing zeros stay, and empty and
        ' Nothing pass through unchanged.
        Assert.Equal({"42", "0", "0", "4200", "", Nothing}, {"0042", "000", "0", "4200", "", Nothing}.Select(AddressOf garriLix.Sonstiges.NullEntfernen))
        ' Each character maps to the one at the same place on the left, for example ⁿ to ü.
        Assert.Equal("üöäÄÜÖß°²³´€", garriLix.Sonstiges.SonderzeichenEntfernen("ⁿ÷Σ─▄╓▀░▓│┤Ç"))
        Dim pfad As String = "C:\UGL\auftrag.ugl"
        Dim datei As String = pfad
        Dim länge As Integer
        ' The result is the path up to its last backslash, written back into the ByRef argument,
        ' and länge becomes 11, the length of auftrag.ugl.
        Assert.Equal("C:\UGL\", garriLix.Sonstiges.BackslashEntfernen(pfad, länge))
        Assert.Equal({"C:\UGL\", "11"}, {pfad, CStr(länge)})
        ' Given the unchanged path and länge 11, the file name of that length comes back.
        Assert.Equal("auftrag.ugl", garriLix.Sonstiges.DateiBefehlszeile(datei, länge))
    End Sub

    ''' <summary>
    ''' A file written in code page 1252 is read in code page 437; its umlauts still come out right.
    ''' </summary>
    <Fact>
    Public Sub Umlaute()
        Dim pfad As String = System.IO.Path.Combine(Ordner, "umlaute.ugl")
        ' The file is written in code page 1252, while Datei writes 437.
        System.IO.File.WriteAllText(pfad, Satz("KOP", 117, "04.00") & vbCrLf & Satz("ADR", 4, "Müller & Söhne", 94, "Große Straße") & vbCrLf, System.Text.Encoding.GetEncoding(1252))
        Dim adresse As AdressDaten = New UGLsrv().ReadAdressdaten(pfad, "04.00")
        Assert.Equal({"Müller & Söhne", "Große Straße"}, {adresse.Name1, adresse.Strasse})
    End Sub

    <Fact>
    Public Sub UngültigeMenge()
        Dim pfad As String = Datei("fehler.ugl", Satz("KOP", 117, "04.00"), Satz("POA", 39, "00000000ABC"))
        Using d As New Dialoge()
            Dim fehler = Assert.Throws(Of ArgumentException)(Function() New UGLsrv().ReadPositionen(pfad, "04.00"))
            Assert.Equal("Ungültiges Zeichen in der Spalte PosMenge in der Zeile 2", fehler.Message)
            Assert.Equal({"UGL Fehlerhaft - Einlesen nicht möglich"}, d.Titel)
        End Using
    End Sub

End Class
