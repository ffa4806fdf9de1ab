''' <summary>
''' Shared string helpers that strip leading zeros, swap twelve specific characters for German
''' letters and symbols, and cut a file name off a path by counting, then taking, its trailing
''' characters.
''' </summary>
Class Sonstiges
	Friend Shared Function NullEntfernen(ByVal Str As String) As String
		Try
			If Str IsNot Nothing Then
				If Str.Length > 0 Then
					' At least one character always remains, so "0042" gives "42" and "000" gives
					' "0"; Nothing and "" return unchanged.
					For i As Integer = 1 To Str.Length
						If Left(Str, 1) = "0" And Str.Length > 1 Then
							Str = Right(Str, Str.Length - 1)
						Else
							Exit For
						End If
					Next
				End If
			End If
			Return Str
		Catch Ex As Exception
			Throw
		End Try
	End Function

	Friend Shared Function SonderzeichenEntfernen(ByVal PosZ As String) As String
		Try
			' No replacement's output is another's input, so the order of these steps does not
			' matter; Nothing input throws.
			PosZ = PosZ.Replace("ⁿ", "ü")
			PosZ = PosZ.Replace("÷", "ö")
			PosZ = PosZ.Replace("Σ", "ä")
			PosZ = PosZ.Replace("─", "Ä")
			PosZ = PosZ.Replace("▄", "Ü")
			PosZ = PosZ.Replace("╓", "Ö")
			PosZ = PosZ.Replace("▀", "ß")
			PosZ = PosZ.Replace("░", "°")
			PosZ = PosZ.Replace("▓", "²")
			PosZ = PosZ.Replace("│", "³")
			PosZ = PosZ.Replace("┤", "´")
			PosZ = PosZ.Replace("Ç", "€")

			Return PosZ

		Catch Ex As Exception
			Throw
		End Try
	End Function

	Friend Shared Function BackslashEntfernen(ByRef Pfad As String, ByRef Zaehler As Integer) As String
		Try
			If Pfad IsNot Nothing Then
				If Pfad.Length > 0 Then
					' Both ByRef arguments change: "C:\a\b.txt" with Zaehler 0 becomes "C:\a\" and
					' Zaehler 5.
					For i As Integer = 1 To Pfad.Length
						If Right(Pfad, 1) <> "\" And Pfad.Length > 1 Then
							Pfad = Left(Pfad, Pfad.Length - 1)
							Zaehler = Zaehler + 1
						Else
							Exit For
						End If
					Next
				End If
			End If
			Return Pfad
		Catch Ex As Exception
			Throw
		End Try
	End Function

	Friend Shared Function DateiBefehlszeile(ByRef Datei As String, ByRef Zaehler As Integer) As String
		Try
			' A count of 0 yields ""; a count beyond the length yields the whole string.
			Datei = Right(Datei, Zaehler)
			Return Datei
		Catch Ex As Exception
			Throw
		End Try
	End Function
End Class
