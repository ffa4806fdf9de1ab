''' <summary>
''' String-only holder for invoice header values, amounts, VAT, two cash-discount tiers and due
''' dates; amounts and dates stay text, so callers parse and format them themselves.
''' </summary>
Class RechnungsDaten
	Public Property RechnungsNrGH As String
	Public Property Belegart As String
	Public Property Belegdatum As String
	Public Property WaehrungKZ As String
	Public Property BruttoRechBetrag As String
	Public Property MWSTBetrag As String
	Public Property MWSTPrz As String
	Public Property NettoWarenwert As String
	Public Property SkontoBetr1 As String
	Public Property SkontoPrz1 As String
	Public Property SkontoDatum1 As String
	Public Property SkontoBetr2 As String
	Public Property SkontoPrz2 As String
	Public Property SkontoDatum2 As String
	Public Property NettoFaelligkeitsDat As String
	Public Property SkontofaehigerBetrag As String
End Class
