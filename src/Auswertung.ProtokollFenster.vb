Option Strict Off
Option Explicit On
Partial Module Auswertung

	''' <summary>
	''' Builds the whole report as one string and shows it in frmSAusgabe. Which sections appear
	''' depends on OptAus1 to OptAus4, NumberFlag, OptWeight and Imax.
	''' </summary>
	Public Sub Protokoll_Fenster()

		Dim T As String
		Dim Kop1, Kop2 As String
		Dim Titel As String
		Dim i, j, k, l_Max, p, Zahl_de As Long
		Dim K_max As Integer
		Dim Z As String

		Dim Flag As Boolean

		Dim KOmin1 As Long

		' A KO entry equal to this value is printed as a dash instead of a number, in both the
		' table and the block layouts.
		KOmin1 = 2147483647


		frmSAusgabe.Show()

		frmSAusgabe.Text = X_frmWAusgabe
		T = X_frmSAusgabe_Proto1 & CIMDateiName & ":" & vbNewLine
		If Not KonFlag And Imax = 0 Then
			T = T & X_frmSAusgabe_Proto2 & vbNewLine
		End If
		If KonFlag = True Then
			T = T & X_frmSAusgabe_Proto3 & vbNewLine
		End If
		If Not KonFlag And Imax > 0 Then
			T = T & X_frmSAusgabe_Proto4 & Str(Imax) & vbNewLine
		End If
		If Not FlagBasic And OptWeight = 2 Then
			T = T & X_frmOptAus_Gewicht_b & vbNewLine
		End If
		If Not FlagBasic And OptWeight = 3 Then
			T = T & X_frmOptAus_Gewicht_c & ", " & X_frmOptAus_Suk & ": "
			If OptSuk = 1 Then T = T & X_frmOptAus_Suk1
			If OptSuk = 2 Then T = T & X_frmOptAus_Suk2
			If OptSuk = 3 Then T = T & X_frmOptAus_Suk3
			If OptSuk = 4 Then T = T & X_frmOptAus_Suk4
			T = T & vbNewLine
		End If
		If Solver = False Then T = T & X_frmSAusgabe_Proto15 & " " & Format$(N_MonteCarlo, "") & vbNewLine
		If FilterFlag = True Then
			'UPGRADE_NOTE: Die Grenze von Str() wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			T = T & X_frmSAusgabe_Proto14 & Str(WTmin) & vbNewLine
			' The flag is cleared right after its line is written, so the minimum-value line
			' appears only in the report built directly after Exec_Filter.
			FilterFlag = False
		End If
		T = T & vbNewLine

		' The line of fixed states is printed only when at least one ZWahl entry is nonzero.
		Flag = False
		'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		For i = 1 To DesZahl
			If ZWahl(i) > 0 Then Flag = True
		Next i

		If Flag Then
			If ForceFlag Then
				Titel = X_frmSAusgabe_Proto6
			Else
				Titel = X_frmSAusgabe_Proto6a
			End If
			T = T & Titel & vbNewLine
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For i = 1 To DesZahl
				'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
				T = T & Str(ZWahl(i))
			Next i
			T = T & vbNewLine
		End If

		If SelectManag Then
			If optSelManNum = True Then
				Titel = X_SelMan_2 & Str(SelManDiv) & ")"
			Else
				Titel = X_SelMan_3 & Str(SelManDiv) & ")"
			End If
			T = T & X_SelMan_1 & Titel & vbNewLine
			'UPGRADE_NOTE: Die Grenze von Str() wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			T = T & X_SelMan_4 & Str(SznZahl) & vbNewLine
		End If
		T = T & vbNewLine

		' A count of exactly 10000 is lowered to 9999 in the shared SznZahl, so later code sees
		' the lower count. This also keeps row numbers inside the four digits of the "0000"
		' format.
		If SznZahl = 10000 Then
			SznZahl = 9999
			T = T & X_frmSAusgabe_Proto7 & vbNewLine
			T = T & vbNewLine
		End If

		If OptAus1 Or OptAus4 Then
			If NumberFlag Then
				If Imax = 0 And OptWeight > 1 Then T = T & X_frmSAusgabe_Proto8 & vbNewLine
				If Imax = 0 And OptWeight = 1 Then T = T & X_frmSAusgabe_Proto18 & vbNewLine
				If Imax > 0 And OptWeight > 1 Then T = T & X_frmSAusgabe_Proto17 & vbNewLine
				If Imax > 0 And OptWeight = 1 Then T = T & X_frmSAusgabe_Proto19 & vbNewLine
			Else
				T = T & X_frmSAusgabe_Proto20 & vbNewLine
			End If
			T = T & vbNewLine

			If OptAus4 Then
				T = T & "      "
				'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				For i = 1 To DesZahl
					'UPGRADE_WARNING: Funktion zum Konvertieren von Left löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
					T = T & " " & Left(DesName(i), 1)
				Next i
				T = T & vbNewLine
			End If
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For i = 1 To SznZahl
				T = T & Format$(i, "0000") & "  " & SznList(i) & "  "
				If NumberFlag Then
					If OptWeight > 1 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Format$ löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & Format$(gList(i), "00000000") & "  "
					End If
					If KO(i) = KOmin1 Then
						T = T & " -  "
					Else
						'UPGRADE_WARNING: Funktion zum Konvertieren von Format$ löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						If KO(i) < 0 Then T = T & Format$(KO(i), "0000") & "  " Else T = T & " " & Format$(KO(i), "0000") & "  "
					End If
					If Imax > 0 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Format$ löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & Format$(NIK(i), "000") & "  "
					End If
					' Both formats come out five characters wide: -7 gives "-0007" and 7 gives
					' "00007".
					If W(i) < 0 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Format$ löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & Format$(W(i), "0000")
					Else
						'UPGRADE_WARNING: Funktion zum Konvertieren von Format$ löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & Format$(W(i), "00000")
					End If
					If SznTitel(i) <> "" Then T = T & "  " & SznTitel(i)
				End If
				T = T & vbNewLine
			Next i
			If OptAus4 Then
				T = T & vbNewLine & vbNewLine
				'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				For i = 1 To DesZahl
					T = T & DesNameK(i) & ": " & DesName(i) & vbNewLine
					'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
					For j = 1 To ZusZahl(i)
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & "  (" & Trim(Str(j)) & ") " & ZusName(i, j) & vbNewLine
					Next j
				Next i
			End If
		End If

		If OptAus2 And SznZahl > 0 Then
			p = 0
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For i = 1 To DesZahl
				If Len(DesName(i)) > p Then p = Len(DesName(i))
			Next i
			l_Max = 0
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For i = 1 To DesZahl
				'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				For j = 1 To ZusZahl(i)
					If Len(ZusNameK(i, j)) > l_Max Then l_Max = Len(ZusNameK(i, j))
				Next j
			Next i
			' The rule width covers the padded name, the ": " separator and the padded state. For
			' example, names of up to 10 characters and states of up to 6 give 18.
			K_max = p + l_Max + 2
			'UPGRADE_WARNING: Funktion zum Konvertieren von StrDup löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
			Kop1 = StrDup(K_max, "=")
			'UPGRADE_WARNING: Funktion zum Konvertieren von StrDup löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
			Kop2 = StrDup(K_max, "-")
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For i = 1 To SznZahl
				T = T & Kop1 & vbNewLine
				'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
				T = T & X_frmSAusgabe_Proto9 & Str(i) & vbNewLine
				If SznTitel(i) <> "" Then
					T = T & X_frmSAusgabe_Proto9a & SznTitel(i) & vbNewLine
				End If
				If NumberFlag Then
					If OptWeight > 1 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & X_frmSAusgabe_Proto10 & Str(Math.Round(gList(i))) & vbNewLine
					End If
					If KO(i) = KOmin1 Then
						T = T & X_frmSAusgabe_Proto11 & " -  " & vbNewLine
					Else
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & X_frmSAusgabe_Proto11 & Str(KO(i)) & vbNewLine

					End If
					If Imax > 0 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & X_frmSAusgabe_Proto16 & Str(NIK(i)) & vbNewLine

					End If
					'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
					T = T & X_frmSAusgabe_Proto12 & Str(W(i)) & vbNewLine
				End If
				T = T & Kop2 & vbNewLine
				'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				For j = 1 To DesZahl
					Z = DesName(j)
					If Len(Z) > p Then Z = Mid(Z, 1, p)
					While Len(Z) < p
						Z = Z & " "
					End While
					T = T & Z & ": "
					' SznList holds one digit per descriptor at the even positions 2, 4, 6 and so
					' on, so descriptor 3 is read from character 6. Only one character is read,
					' which limits a state number to 9, and Val returns 0 for a character that is
					' not a digit.
					Zahl_de = Val(Mid(SznList(i), 2 * j, 1))
					Z = ZusNameK(j, Zahl_de)
					If Len(Z) > l_Max Then Z = Mid(Z, 1, l_Max)
					While Len(Z) < l_Max
						Z = Z & " "
					End While
					T = T & Z & " "
					T = T & vbNewLine
				Next j
				T = T & Kop1 & vbNewLine
				T = T & vbNewLine
			Next i
		End If

		' This is the same layout as the block above, but it uses the full state names from
		' ZusName instead of ZusNameK.
		If OptAus3 And SznZahl > 0 Then
			p = 0
			For j = 1 To DesZahl
				If Len(DesName(j)) > p Then p = Len(DesName(j))
			Next j
			l_Max = 0
			For j = 1 To DesZahl
				For k = 1 To ZusZahl(j)
					If Len(ZusName(j, k)) > l_Max Then l_Max = Len(ZusName(j, k))
				Next k
			Next j
			K_max = p + l_Max + 2
			'UPGRADE_WARNING: Funktion zum Konvertieren von StrDup löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
			Kop1 = StrDup(K_max, "=")
			'UPGRADE_WARNING: Funktion zum Konvertieren von StrDup löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
			Kop2 = StrDup(K_max, "-")
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For i = 1 To SznZahl
				T = T & Kop1 & vbNewLine
				'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
				T = T & X_frmSAusgabe_Proto9 & Str(i) & vbNewLine
				If SznTitel(i) <> "" Then
					T = T & X_frmSAusgabe_Proto9a & SznTitel(i) & vbNewLine
				End If
				If NumberFlag Then
					If OptWeight > 1 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & X_frmSAusgabe_Proto10 & Str(Math.Round(gList(i))) & vbNewLine
					End If
					If KO(i) = KOmin1 Then
						T = T & X_frmSAusgabe_Proto11 & " -  " & vbNewLine
					Else
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & X_frmSAusgabe_Proto11 & Str(KO(i)) & vbNewLine

					End If
					If Imax > 0 Then
						'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
						T = T & X_frmSAusgabe_Proto16 & Str(NIK(i)) & vbNewLine

					End If
					'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
					T = T & X_frmSAusgabe_Proto12 & Str(W(i)) & vbNewLine
				End If
				T = T & Kop2 & vbNewLine
				'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				For j = 1 To DesZahl
					Z = DesName(j)
					If Len(Z) > p Then Z = Mid(Z, 1, p)
					While Len(Z) < p
						Z = Z & " "
					End While
					T = T & Z & ": "
					Zahl_de = Val(Mid(SznList(i), 2 * j, 1))
					Z = ZusName(j, Zahl_de)
					If Len(Z) > l_Max Then Z = Mid(Z, 1, l_Max)
					While Len(Z) < l_Max
						Z = Z & " "
					End While
					T = T & Z & " "
					T = T & vbNewLine
				Next j
				T = T & Kop1 & vbNewLine
				T = T & vbNewLine
			Next i
		End If

		frmSAusgabe.txtAusgabe.Text = T
		' The window title switches only after the text has been filled in.
		frmSAusgabe.Text = X_frmSAusgabe
		' This places the caret at the start with nothing selected.
		frmSAusgabe.txtAusgabe.Select(0, 0)

	End Sub

	''' <summary>
	''' Sorts the scenarios by W, drops those below WTmin, recomputes PunktSumme and rebuilds the
	''' report.
	''' </summary>
	Public Sub Exec_Filter()

		Dim wechsel As Boolean
		Dim Hilf As Long
		Dim gHilf As Long
		Dim i, k, m As Long
		Dim s As String

		' Bubble sort by W, descending. SznList, gList, W, KO and NIK are swapped together so that
		' row k stays aligned across these five arrays. The strict < leaves rows with equal W in
		' their existing order.
		Do
			wechsel = True
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For k = 1 To SznZahl - 1
				If W(k) < W(k + 1) Then
					s = SznList(k)
					SznList(k) = SznList(k + 1)
					SznList(k + 1) = s
					gHilf = gList(k)
					gList(k) = gList(k + 1)
					gList(k + 1) = gHilf
					Hilf = W(k)
					W(k) = W(k + 1)
					W(k + 1) = Hilf
					Hilf = KO(k)
					KO(k) = KO(k + 1)
					KO(k + 1) = Hilf
					Hilf = NIK(k)
					NIK(k) = NIK(k + 1)
					NIK(k + 1) = Hilf
					wechsel = False
				End If
			Next k
		Loop While Not wechsel
		Hilf = 0
		'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		For k = 1 To SznZahl
			' Once the sort is done, the last index whose W reaches WTmin becomes the new count.
			' For example, with W = 50, 40, 30, 20 and WTmin 35, the count becomes 2.
			If W(k) >= WTmin Then
				Hilf = k
			End If
		Next k
		SznZahl = Hilf
		frmSAusgabe.txtAusgabe.Text = ""
		frmSAusgabe.Text = X_frmWAusgabe
		' PunktSumme is the sum of the absolute values of every CIM entry over all descriptor and
		' state pairs.
		PunktSumme = 0
		'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		For i = 1 To DesZahl
			'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			For k = 1 To ZusZahl(i)
				'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				For Hilf = 1 To DesZahl
					'UPGRADE_WARNING: Die Obergrenze einer For-Schleife wurde geändert. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
					For m = 1 To ZusZahl(Hilf)
						'UPGRADE_WARNING: Funktion Abs wurde aktualisiert, um Überladung zu behandeln. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
						PunktSumme = PunktSumme + Math.Abs(CIM(i, k, Hilf, m))
					Next m
				Next Hilf
			Next k
		Next i
		' Setting the flag makes the report include the WTmin line. Protokoll_Fenster clears it
		' again.
		FilterFlag = True
		Protokoll_Fenster()
		' When no scenario is left, the window is closed and a message naming Imax is shown.
		If SznZahl = 0 Then
			frmSAusgabe.Close()
			'UPGRADE_WARNING: Funktion zum Konvertieren von Str löst Zeichenfolge aus, die immer Punkt als Trennzeichen hat. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="471CC3EE-19F7-43E7-8B8C-D46F5096181F"'
			MsgBox(X_frmSAusgabe_Proto13a & Str(Imax) & X_frmSAusgabe_Proto13b)
		End If
	End Sub


	''' <summary>
	''' Runs one succession step. Each OptSuk mode moves the states in Suk toward higher scores, and
	''' forced ZWahl states are applied where ForceFlag is set.
	''' </summary>
	Public Sub Sukzession()

		'Das Unterprogramm ermittelt für eine Schicht-Konstellation SUK das Wertemaximum
		'Die Logik der Berechnung folgt der Ermittlung des partiellen Gesamtpunktwerts
		'Das Wertemaximum entsteht durch schrittweise Variation der Merkmalsausprägungen einzelner Schichten
		'Die Variation erfolgt innerhalb der durch die Option WCrit definierten Regeln
		'Die Schicht für die Variation der Merkmalsausprägung ist jeweils diejenige, welche die größte Differenz des partiellen Gesamtpunktwerts aufweist

		' Option Sukzessionen
		' OptSuk = 1:   Jede Schicht kann eigene Ausprägung suchen.
		' OptSuk = 2:   Je Schritt sucht nur eine Schicht ihren Maximal-Wert
		' OptSuk = 3:   Je Schritt kann jede Schicht ihren Wert um eine Stufe ändern
		' OptSuk = 4:   Simultan-A: Je Schritt sucht jede Schicht unabhängig von den anderen ihren Maximalwert
		' OptSuk = 5:   Simultan-B: Je Schritt sucht eine aus der Menge von zufällig ausgewählten Schichten gemeinsam mit den anderen ihren Maximalwert

		Dim Zi As Integer
		Dim i, j, k As Integer
		Dim Variation As Boolean
		Dim PkW As Integer
		Dim A As Integer
		Dim a2 As Integer

		' The bounds allow descriptor indexes up to 199 and state indexes up to 10. A model with
		' more descriptors or states makes these arrays throw IndexOutOfRangeException.
		Dim PkWs(199, 10) As Integer 'partieller Gesamtpunktwert
		Dim Hilf(199) As Integer

		'Es werden die partiellen Gesamtpunktwerte ermittelt
		For i = 1 To DesZahl
			For j = 1 To ZusZahl(i)
				PkWs(i, j) = 0
				For k = 1 To DesZahl
					' This is the score of state j of descriptor i, summed over the current state
					' of every descriptor, including i itself. For example, CIM entries of 2, -1
					' and 0 give 1. All scores are computed once, before any Suk entry changes in
					' this step.
					PkWs(i, j) = PkWs(i, j) + CIM(k, Suk(k), i, j)
				Next k
			Next j
		Next i

		If OptSuk = 1 Then

			'Jede Schicht kann eigene Ausprägung suchen
			For i = 1 To DesZahl
				PkW = PkWs(i, Suk(i))
				Zi = Suk(i)
				' When KonFlag is set, only a descriptor whose current score is negative searches.
				' A descriptor with a non-negative score keeps its state.
				If KonFlag = False Or PkW < 0 Then
					For j = 1 To ZusZahl(i)
						' The strict > means that among states with equal scores, the first one
						' that beats the current score wins.
						If PkWs(i, j) > PkW Then
							PkW = PkWs(i, j)
							Zi = j
						End If
					Next j
				End If
				' A state only changes when the gain is more than Imax. For example, with a
				' current score of 3, a best score of 5 and Imax 2, the test 5 <= 5 holds and the
				' state stays.
				If PkW <= PkWs(i, Suk(i)) + Imax Then Zi = Suk(i)
				' A nonzero ZWahl entry overrides the search whenever ForceFlag is set.
				If ZWahl(i) = 0 Or ForceFlag = False Then
					Suk(i) = Zi
				Else
					Suk(i) = ZWahl(i)
				End If
			Next i

		ElseIf OptSuk = 2 Then

			'Je Schritt sucht nur eine Schicht ihren Maximal-Wert
			A = 0
			Variation = True
			For i = 1 To DesZahl
				If ZWahl(i) = 0 Or ForceFlag = False Then
					PkW = PkWs(i, Suk(i))
					For j = 1 To ZusZahl(i)
						' Only positive gains count, because A starts at 0. On equal gains, the
						' first descriptor and state found are kept.
						If PkWs(i, j) - PkW > A Then
							A = PkWs(i, j) - PkW
							a2 = i
							Zi = j
						End If
					Next j
				Else
					If Suk(i) <> ZWahl(i) Then
						Variation = False
						k = i
					End If
				End If
			Next i
			' The change needs a gain above Imax. When KonFlag is set, the chosen descriptor must
			' also have a negative current score.
			If A > Imax And Variation = True Then If KonFlag = False Or PkWs(a2, Suk(a2)) < 0 Then Suk(a2) = Zi
			If Variation = False Then Suk(k) = ZWahl(k)

		ElseIf OptSuk = 3 Then

			'Je Schritt kann jede Schicht ihren Wert um eine Stufe ändern
			For i = 1 To DesZahl
				PkW = PkWs(i, Suk(i))
				Zi = Suk(i)
				If KonFlag = False Or PkW < 0 Then
					For j = 1 To ZusZahl(i)
						If PkWs(i, j) > PkW Then
							PkW = PkWs(i, j)
							Zi = j
						End If
					Next j
				End If
				If PkW <= PkWs(i, Suk(i)) + Imax Then Zi = Suk(i)
				If ZWahl(i) = 0 Or ForceFlag = False Then
					' The state moves one step toward the best state. For example, Suk 1 with best
					' state 4 becomes 2.
					If Zi > Suk(i) Then Suk(i) = Suk(i) + 1
					If Zi < Suk(i) Then Suk(i) = Suk(i) - 1
				Else
					Suk(i) = ZWahl(i)
				End If
			Next i

		ElseIf OptSuk = 4 Then

			'Simultan-1: Je Schritt sucht jede Schicht unabhängig von den anderen ihren Maximalwert
			Variation = True
			For i = 1 To DesZahl
				If Variation = True Then
					PkW = PkWs(i, Suk(i))
					Zi = Suk(i)
					If KonFlag = False Or PkW < 0 Then
						For j = 1 To ZusZahl(i)
							If PkWs(i, j) > PkW Then
								PkW = PkWs(i, j)
								Zi = j
							End If
						Next j
					End If
					If PkW <= PkWs(i, Suk(i)) + Imax Then Zi = Suk(i)
					If ZWahl(i) = 0 Or ForceFlag = False Then
						' The first free descriptor that changes sets Variation to False. No later
						' descriptor is visited in this step, and that includes forced ones.
						If Zi <> Suk(i) Then Variation = False
						Suk(i) = Zi
					Else
						Suk(i) = ZWahl(i)
					End If
				End If
			Next i

		ElseIf OptSuk = 5 Then

			'Simultan-2: Je Schritt sucht eine aus der Menge von zufällig ausgewählten Schichten gemeinsam mit den anderen ihren Maximalwert

			'Zufällig wird eine Schicht aus einer Menge ausgesucht, für die gilt, dass das Wertemaximum erreichbar ist; es kann aber auch vorkommen, dass der Wert der Schicht bereits gleich dem Wertemaximum ist.
			k = 0
			For i = 1 To DesZahl
				Variation = False
				For j = 1 To ZusZahl(i)
					' A descriptor is a candidate when it is not forced and at least one of its
					' states beats the current score by more than Imax.
					If PkWs(i, j) > PkWs(i, Suk(i)) + Imax _
					And (ZWahl(i) = 0 Or ForceFlag = False) Then Variation = True
				Next j
				If Variation Then
					k = k + 1
					Hilf(k) = i
				End If
			Next i
			' For k of 1 or more, Int(k * Rnd() + 1) picks an index from 1 to k. For example, k =
			' 3 gives 1, 2 or 3.
			a2 = Hilf(CInt(Int(k * Rnd() + 1)))

			'Alle Schichten mit Wertemaximum werden ermittelt
			PkW = -10000
			For j = 1 To ZusZahl(a2)
				If PkWs(a2, j) > PkW Then PkW = PkWs(a2, j)
			Next j

			'Prüfung: Kann die ausgesuchte Schicht das Wertmaximum bilden; wenn ja, wird das Maximum übernommen; wenn nein, wird aus der ermittelten Menge eine Schicht zufällig ausgesucht.
			k = 0
			For j = 1 To ZusZahl(a2)
				' All states that share the maximum are collected and one is picked at random.
				' Imax is not applied here, so the pick may equal the current state.
				If PkWs(a2, j) = PkW Then
					k = k + 1
					Hilf(k) = j
				End If
			Next j
			Zi = Hilf(CInt(Int(k * Rnd() + 1)))
			Suk(a2) = Zi
		End If
	End Sub
End Module
