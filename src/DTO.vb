' Plain data holders for a header, its line items, their surcharges and an address, with amounts
' kept as Decimal and dates kept as text. The only logic is PositionsDaten.Positionstext, which
' builds a display text from whichever fields the row's record code uses. No member here parses or
' checks values, so whatever fills the objects must convert text to Decimal and decide what an
' empty field means.
Option Strict On

''' <summary>
''' Header values for one transaction; the column table below documents only the amount and date
''' fields AE to AL.
''' </summary>
Friend Class KopfDaten

    Public Property KundenNr As String
    Public Property LieferantenNr As String
    Public Property AnfrageArt As String
    Public Property AnfrageNr As String
    Public Property Kundenauftragstext As String
    Public Property VorgangsNr As String
    Public Property LieferDat As String
    Public Property Waehrung As String
    Public Property VersionsNr As String
    Public Property Sachbearbeiter As String
    Public Property VorgangsDat As String

    Public Property KennzeichenZuschnitt As String
    Public Property Brutto As Decimal
    Public Property MwSt As Decimal
    Public Property MwStProzent As Decimal
    Public Property Netto As Decimal
    Public Property Skonto As Decimal
    Public Property SkontoProzent As Decimal
    Public Property SkontoDatum As String
    Public Property NettoFaelligkeitsDatum As String
    Public Property SkontofaehigerBetrag As Decimal

    '        AE  Bruttobetrag                    44  45      (Cur 11 2)  D
    '        AF  Mehrwertsteuer                  56  57      (Cur 11 2)  D
    '        AG  Mehrwertsteuerprozent           68  72      (Dec -M9)   D
    '        AH  Nettowert                       73  80      (Cur 11 2)  D
    '        AI  Skonto                          89  90      (Cur 11 2)  D
    '        AJ  Skontoprozent                  101 105      (Dec -M9)   D
    '        AK  Skonto Datum                   106 113      (Dat)       AN-Info
    '        AL  NettoFälligkeitsDatum          114 121      (Dat)       AN-Info

End Class

''' <summary>
''' One item row that serves several record kinds, so only some properties carry data in a given
''' row; Kennzeichen tells which.
''' </summary>
Friend Class PositionsDaten

    Public Property Kennzeichen As String
    Public Property PosNrHw As String
    Public Property PosNrGH As String
    Public Property ArtikelNr As String
    Public Property AuftragsMenge As Decimal
    Public Property ArtikelBezeichnung1 As String
    Public Property ArtikelBezeichnung2 As String
    Public Property EinzelpreisBruttoJePE As Decimal
    Public Property Preiseinheit As Decimal
    Public Property NettoPosWertEP As Decimal
    Public Property NettoPosWertGes As Decimal
    Public Property Rabatt1 As Decimal
    Public Property Rabatt2 As Decimal
    Public Property LVNr As String

    Public Property PositionsKZ As String
    Public Property PosTyp As String
    Public Property TechnischeKlärung As String
    Public Property Mengeneinheit As String
    Public Property PreisKz As Decimal
    Public Property LagerKz As String
    Public Property InternReserviert As String
    Public Property HKZ As String
    Public Property Zuschnittdaten As String

    Public Property Infotext1 As String
    Public Property Infotext2 As String
    Public Property Infotext3 As String

    Public Property Zusatztext1 As String 'Zusatztexte beim Angebot Übergabeformat V4.08
    Public Property Zusatztext2 As String
    Public Property Zusatztext3 As String
    Public Property Zusatztext4 As String

    Public Property Zuschlagstyp As String
    Public Property Zuschlagsbezeichnung As String
    Public Property Tagespreis As String

    ''' <summary>
    ''' In VB, comparing or concatenating a Nothing string treats it as empty, so this getter never
    ''' throws on unset fields. An unknown or Nothing Kennzeichen yields String.Empty.
    ''' </summary>
    ReadOnly Property Positionstext As String
        Get

            If Kennzeichen = "POA" Then
                ' The separator is always added, so an empty second designation leaves a trailing
                ' space, e.g. "Schraube ".
                Return ArtikelBezeichnung1 & " " & ArtikelBezeichnung2
            ElseIf Kennzeichen = "POZ" Then
                ' A Nothing designation also counts as empty here, so Zuschlagstyp "Fracht" with
                ' designation "Express" gives "Fracht / Express", but with no designation just
                ' "Fracht".
                If Zuschlagsbezeichnung <> "" Then
                    Return (Zuschlagstyp & " / " & Zuschlagsbezeichnung)
                Else
                    Return Zuschlagstyp
                End If

            ElseIf Kennzeichen = "POT" Then
                ' Empty info texts still keep their separators, so only Infotext1 "A" gives "A  "
                ' with two trailing spaces.
                Return Infotext1 & " " & Infotext2 & " " & Infotext3
            ElseIf Kennzeichen = "END" Then
                Return Zusatztext1 & " " & Zusatztext2 & " " & Zusatztext3 & " " & Zusatztext4
            ElseIf Kennzeichen = "KOP" Then
                ' Unlike POA, a KOP row shows only the first designation.
                Return ArtikelBezeichnung1
            Else
                Return String.Empty
            End If
        End Get
    End Property

End Class

''' <summary>
''' Surcharge fields kept entirely as text, including NettoPosWert, which PositionsDaten holds as
''' Decimal, so a value copied between the two needs an explicit conversion.
''' </summary>
Friend Class PositionsZuschläge
    Public Property PosNrHw As String
    Public Property PosNrGH As String
    Public Property Zuschlagstyp As String
    Public Property Zuschlagsbezeichnung As String
    Public Property Tagespreis As String
    Public Property NettoPosWert As String
End Class

''' <summary>
''' Address of the first ADR record of an exchange file, all as text.
''' </summary>
Friend Class AdressDaten
    Public Property Name1 As String
    Public Property Name2 As String
    Public Property Name3 As String
    Public Property Strasse As String
    Public Property Land As String
    Public Property PLZ As String
    Public Property Ort As String
End Class
