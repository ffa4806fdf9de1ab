''' <summary>
''' String-only record pairing a marker and position numbers with three info texts and LVNr.
''' </summary>
Class TextZeilen
	Public Property Kennzeichen As String
	Public Property PosNrHW As String
	Public Property PosNrGH As String
	Public Property Infotext1 As String
	Public Property Infotext2 As String
	Public Property Infotext3 As String
	Public Property LVNr As String

End Class
