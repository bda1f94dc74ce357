' Enumerates every combination of descriptor states, keeps the combinations that pass a
' consistency test against the cross-impact matrix CIM, scores each kept one and hands the list to
' the protocol output. The odometer array a walks the combinations, while Q and b carry each
' descriptor's impact balances from one step to the next. Kept combinations fill the shared
' Variable lists, up to 10000 entries. These are optionally sorted and copied into the matching
' 0-suffixed arrays before Protokoll_Datei or Protokoll_Fenster runs.
Partial Module Auswertung

	Public Sub StatAttraktoren_oS()
		Dim w(200), x As String
		Dim u, v, i, j, k, N12, O, WW, y As Long
		Dim D As Single
		Dim gTemp As Single
		Dim a(), b(,), C(), Q(,) As Integer
		Dim R() As Boolean
		Dim flag1, flag2, flag3, flag4, flag5 As Boolean
		' R(i) stays True only when no CIM entry from any state of any descriptor targets any
		' state of i. Such descriptors skip the consistency check unless they have a ZWahl.
		ReDim R(199)
		ReDim Variable.gList(10000)
		ReDim Variable.SznList(10000)
		ReDim Variable.SznTitel(10000)
		ReDim Variable.W(10000)
		ReDim Variable.KO(10000)
		ReDim Variable.NIK(10000)
		Dim Pstart As Integer = Integer.MaxValue
		frmProgress.Show()
		For i = 1 To Variable.DesZahl
			R(i) = True
			For j = 1 To Variable.DesZahl
				For u = 1 To Variable.ZusZahl(i)
					For k = 1 To Variable.ZusZahl(j)
						If Variable.CIM(j, k, i, u) Then R(i) = False
					Next k
				Next u
			Next j
		Next i
		' D is the natural log of the number of combinations. 43.668 is ln of Long's maximum
		' (about 9.22e18), so above it the product y cannot fit in a Long.
		D = 0
		For i = 1 To Variable.DesZahl
			D = D + Math.Log(Variable.ZusZahl(i))
		Next i
		If Variable.Solver = True And D > 43.668 Then
			frmProgress.Close()
			MsgBox(Variable.X_Overflow)
			Exit Sub
		End If
		y = 1
		For i = 1 To Variable.DesZahl
			y = y * Variable.ZusZahl(i)
		Next i
		' Scales v so that the progress bar reaches 100 at v = y.
		Dim prog1 As Single = 100 / y
		ReDim a(Variable.DesZahl)
		ReDim b(Variable.DesZahl, Variable.DesZahl)
		ReDim C(Variable.ZusZahlM)
		ReDim Q(Variable.DesZahl, Variable.ZusZahlM)
		For j = 1 To Variable.DesZahl
			a(j) = 1
		Next j
		' a(1) starts at 0 because the loop increments before testing. The first combination is
		' therefore all ones, which matches Q built from state 1 and b set to 1.
		a(1) = 0
		Variable.SznZahl = 0
		For i = 1 To Variable.DesZahl
			For j = 1 To Variable.ZusZahl(i)
				Q(i, j) = 0
				For u = 1 To Variable.DesZahl
					Q(i, j) = Q(i, j) + Variable.CIM(u, 1, i, j)
				Next u
			Next j
		Next i
		' b(j,u) records which state of descriptor j is currently summed into Q(u,·).
		For i = 1 To Variable.DesZahl
			For j = 1 To Variable.DesZahl
				b(i, j) = 1
			Next j
		Next i
		WW = 10000
		For v = 1 To y
			' DoEvents lets BreakFlag be set by the user. Jumping to EndLabel skips sorting,
			' copying and output.
			If v Mod WW = 0 Then System.Windows.Forms.Application.DoEvents()
			frmProgress.pgbAuswertung.Value = Int(prog1 * v)
			If Variable.BreakFlag Then GoTo EndLabel
			' Odometer increment with carry. With ZusZahl = 3,2 the order is
			' (1,1),(2,1),(3,1),(1,2)…
			a(1) = a(1) + 1
			For j = 1 To Variable.DesZahl - 1
				If a(j) > Variable.ZusZahl(j) Then
					a(j) = 1
					a(j + 1) = a(j + 1) + 1
				End If
			Next j
			flag5 = True
			For u = 1 To Variable.DesZahl
				If R(u) = False Or Variable.ZWahl(u) <> 0 Then
					For j = 1 To Variable.DesZahl
						' Only descriptors whose state changed since u was last synced are swapped
						' out. This keeps Q exact even for u skipped after an earlier descriptor
						' failed.
						If b(j, u) <> a(j) Then
							For k = 1 To Variable.ZusZahl(u)
								Q(u, k) = Q(u, k) - Variable.CIM(j, b(j, u), u, k) + Variable.CIM(j, a(j), u, k)
							Next k
							b(j, u) = a(j)
						End If
					Next j
					flag1 = False
					' With KonFlag the chosen state only needs a non-negative balance. Otherwise
					' no state may beat it by more than Imax: balances 4,6 with Imax 1 reject
					' state 1.
					If Variable.KonFlag = True And Q(u, a(u)) < 0 Then flag1 = True
					If Variable.KonFlag = False Then
						For k = 1 To Variable.ZusZahl(u)
							If Q(u, k) > Q(u, a(u)) + Variable.Imax Then flag1 = True
						Next k
					End If
					' A positive ZWahl fixes the state. With ForceFlag this replaces the balance
					' result entirely.
					If Variable.ZWahl(u) > 0 Then
						If Variable.ForceFlag Then
							If a(u) = Variable.ZWahl(u) Then flag1 = False Else flag1 = True
						ElseIf a(u) <> Variable.ZWahl(u) Then
							flag1 = True
						End If
					End If
					If flag1 = True Then
						flag5 = False
						Exit For
					End If
				End If
			Next u
			' Combinations beyond 10000 are dropped silently. Str prefixes a space, so states
			' 2,1,3 give " 2 1 3".
			If flag5 = True And Variable.SznZahl < 10000 Then
				Variable.SznZahl = Variable.SznZahl + 1
				Variable.SznList(Variable.SznZahl) = ""
				For j = 1 To Variable.DesZahl
					Variable.SznList(Variable.SznZahl) = Variable.SznList(Variable.SznZahl) & Str(a(j))
				Next j
				Variable.gList(Variable.SznZahl) = 0
				' KO takes the smallest margin, over non-autonomous unforced descriptors, between
				' the chosen state's balance and the best other state. Balances 4,1,-2 with state
				' 1 chosen give 3.
				Variable.KO(Variable.SznZahl) = Pstart
				For u = 1 To Variable.DesZahl
					If R(u) = False And (Variable.ZWahl(u) = 0 Or Not Variable.ForceFlag) Then
						O = -Pstart
						For k = 1 To Variable.ZusZahl(u)
							N12 = 0
							For i = 1 To Variable.DesZahl
								N12 = N12 + Variable.CIM(i, a(i), u, k)
							Next i
							If k <> a(u) And N12 > O Then O = N12
						Next k
						O = -O
						For i = 1 To Variable.DesZahl
							O = O + Variable.CIM(i, a(i), u, a(u))
						Next i
						If Variable.KO(Variable.SznZahl) > O Then Variable.KO(Variable.SznZahl) = O
					End If
				Next u
				' Sums impacts between chosen states, counting only unforced target descriptors.
				Variable.W(Variable.SznZahl) = 0
				For u = 1 To Variable.DesZahl
					For k = 1 To Variable.DesZahl
						If Variable.ZWahl(k) = 0 Or Not Variable.ForceFlag Then Variable.W(Variable.SznZahl) = Variable.W(Variable.SznZahl) + Variable.CIM(u, a(u), k, a(k))
					Next k
				Next u
				' Counts unforced descriptors, autonomous ones included, where some state's
				' balance strictly exceeds the chosen one; Imax is ignored.
				Variable.NIK(Variable.SznZahl) = 0
				For u = 1 To Variable.DesZahl
					O = 0
					For i = 1 To Variable.DesZahl
						O = O + Variable.CIM(i, a(i), u, a(u))
					Next i
					flag4 = False
					For k = 1 To Variable.ZusZahl(u)
						N12 = 0
						For i = 1 To Variable.DesZahl
							N12 = N12 + Variable.CIM(i, a(i), u, k)
						Next i
						If N12 > O Then flag4 = True
					Next k
					If flag4 = True And (Variable.ZWahl(u) = 0 Or Not Variable.ForceFlag) Then Variable.NIK(Variable.SznZahl) = Variable.NIK(Variable.SznZahl) + 1
				Next u
			End If
		Next v
		' Sum of absolute values of every CIM entry, independent of the scenarios found.
		Variable.PunktSumme = 0
		For i = 1 To Variable.DesZahl
			For j = 1 To Variable.ZusZahl(i)
				For u = 1 To Variable.DesZahl
					For k = 1 To Variable.ZusZahl(u)
						Variable.PunktSumme = Variable.PunktSumme + Math.Abs(Variable.CIM(i, j, u, k))
					Next k
				Next u
			Next j
		Next i
		If Variable.OptWeight = 2 And Variable.SznZahl > 0 Then Raumgewichte()
		' Bubble sort that restarts at SortFlag until a pass makes no swap. Any enabled criterion
		' forces a swap: SznList ascending, gList, KO and W descending, NIK ascending.
		If Not Variable.OptSort1 And Variable.SznZahl > 1 Then
SortFlag:
			flag2 = True
			For i = 1 To Variable.SznZahl - 1
				flag3 = False
				If Variable.OptSort2 And Variable.SznList(i) > Variable.SznList(i + 1) Then flag3 = True
				If Variable.OptSort3 And Variable.gList(i) < Variable.gList(i + 1) Then flag3 = True
				If Variable.OptSort4 And Variable.KO(i) < Variable.KO(i + 1) Then flag3 = True
				If Variable.OptSort5 And Variable.W(i) < Variable.W(i + 1) Then flag3 = True
				If Variable.OptSort6 And Variable.NIK(i) > Variable.NIK(i + 1) Then flag3 = True
				If flag3 = True Then
					x = Variable.SznList(i)
					Variable.SznList(i) = Variable.SznList(i + 1)
					Variable.SznList(i + 1) = x
					gTemp = Variable.gList(i)
					Variable.gList(i) = Variable.gList(i + 1)
					Variable.gList(i + 1) = gTemp
					k = Variable.W(i)
					Variable.W(i) = Variable.W(i + 1)
					Variable.W(i + 1) = k
					k = Variable.KO(i)
					Variable.KO(i) = Variable.KO(i + 1)
					Variable.KO(i + 1) = k
					k = Variable.NIK(i)
					Variable.NIK(i) = Variable.NIK(i + 1)
					Variable.NIK(i + 1) = k
					flag2 = False
				End If
			Next i
			If Not flag2 Then GoTo SortFlag
		End If
		' Snapshot arrays sized to SznZahl.
		ReDim Variable.SznList0(Variable.SznZahl)
		ReDim Variable.gList0(Variable.SznZahl)
		ReDim Variable.KO0(Variable.SznZahl)
		ReDim Variable.NIK0(Variable.SznZahl)
		ReDim Variable.W0(Variable.SznZahl)
		ReDim Variable.SznTitel0(Variable.SznZahl)
		Variable.SznZahl0 = Variable.SznZahl
		For i = 1 To Variable.SznZahl
			Variable.SznList0(i) = Variable.SznList(i)
			Variable.gList0(i) = Variable.gList(i)
			Variable.KO0(i) = Variable.KO(i)
			Variable.NIK0(i) = Variable.NIK(i)
			Variable.W0(i) = Variable.W(i)
			Variable.SznTitel0(i) = Variable.SznTitel(i)
		Next i
		frmProgress.Close()
		If Variable.ProtFlag Then
			Protokoll_Datei()
		Else
			Protokoll_Fenster()
		End If
		' The message reports the Imax that was used.
		If Variable.SznZahl = 0 Then
			If Not Variable.ProtFlag Then frmSAusgabe.Close()
			MsgBox(Variable.X_frmSAusgabe_Proto13a & Str(Variable.Imax) & Variable.X_frmSAusgabe_Proto13b)
		End If
EndLabel:
	End Sub

End Module
