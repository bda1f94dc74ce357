' Two routines fill the shared result matrix ErgDat from consistent scenarios, meaning profiles
' that Sukzession leaves unchanged. ProfilAna_mG enumerates every profile (Solver) or samples
' N_MonteCarlo of them, applies Sukzession until a profile repeats, and collects the fixed points
' in SznList with hit counts in gList. It first runs unforced as a baseline, then once for each
' descriptor forced to each of its states, and stores how far the state shares move from the
' baseline. KorrAna_mG reads SznList, gList and SznZahl as already filled and stores pairwise phi
' correlations. Both set AFlag, call GenCI(False) and show frmEdit.
Imports System.Math
Partial Module Auswertung

    '''--------------------------------------------------------------------------------------
    ''' <summary>
    ''' Überprüfung der Verteilung von Deskriptorkombinationen über die Mächtigkeiten der
    ''' Deskriptorprojektionen
    ''' </summary>
    '''--------------------------------------------------------------------------------------
    Sub ProfilAna_mG()

        ' grpInit holds the start profile and, in Solver mode, acts as the enumeration counter;
        ' grpcode holds the profile while it is iterated.
        Dim grpcode(199) As Integer
        Dim grpInit(199) As Integer
        Dim NoneZeroList(199) As Boolean
        Dim Entropie As Single, MaxEntropie As Single
        Dim Sequenztest As Single, NeuerTest As Boolean
        Dim FoM(,) As Single, FoMK1(,) As Single, FoMn As Single
        Dim i As Long, alt As Long, neu As Integer
        Dim k As Long, j As Long, n As Long, z As Long
        Dim m As Long, k1 As Long, N_MC As Long
        Dim x As Single, anz As Long
        Dim grptext(200) As String
        Dim Quorum As Single
        Dim SznGefunden As Boolean

        ' gList(n) counts the hits of scenario text SznList(n); both hold at most 10000 entries
        ' and index 0 is unused.
        ReDim gList(10000)
        ReDim SznList(10000)
        ReDim FoM(DesZahl, ZusZahlM)
        ReDim FoMK1(DesZahl, ZusZahlM)
        ReDim ErgDat(DesZahl, ZusZahlM, DesZahl, ZusZahlM)

        '''NMC berechnen
        MaxEntropie = 0
        ' The sum of logarithms equals the logarithm of the number of distinct profiles; for
        ' example, three descriptors with four states each give 3·ln 4 ≈ 4.16 for 64 profiles.
        For i = 1 To DesZahl
            MaxEntropie = MaxEntropie + Log(ZusZahl(i))
        Next i
        ' Only Solver mode multiplies the state counts into the Long N_MC, so the logarithm is
        ' checked first, before that product is ever formed.
        If Solver And MaxEntropie > 43.668 Then
            frmProgress.Close()
            MsgBox(X_Overflow)
            GoTo Ausstieg
        Else

            If Solver Then 'Anzahl der Bildprofile bestimmen
                N_MC = 1
                For i = 1 To DesZahl
                    N_MC = N_MC * ZusZahl(i)
                Next i
            Else
                N_MC = N_MonteCarlo  'Monte Carlo Verfahren als Vorbereitung
            End If
            ' Quorum scales profile n to a 0–100 progress value; for example, N_MC = 400 gives
            ' 0.25 per profile.
            Quorum = 100 / N_MC  'ProgressBar

            For i = 1 To DesZahl
                NoneZeroList(i) = False
                For j = 1 To DesZahl
                    For k = 1 To ZusZahl(i)
                        For k1 = 1 To ZusZahl(j)
                            If CIM(j, k1, i, k) <> 0 Then
                                NoneZeroList(i) = True
                            End If
                        Next k1
                    Next k
                Next j
            Next i

            ' The pass with m = 0 must come first, because the FoMK1 baseline it fills is
            ' subtracted in every forced pass that follows.
            For m = 0 To DesZahl

                '''1. Schritt: Grundgesamtheit (korrigiert um Nullzeilen)
                If m = 0 Then anz = 1 Else anz = ZusZahl(m)

                For k1 = 1 To anz  'Schleife zur Grundgesamtheitssubstitution

                    frmProgress.Show()
                    frmProgress.Text = X_frmProgress & " [" & Trim(Str(m)) & "/" & Trim(Str(k1)) & "]"
                    ' Every slot starts at 1, so a newly appended scenario already has its first
                    ' hit counted.
                    For i = 1 To 10000
                        gList(i) = 1
                    Next i

                    If m > 0 Then
                        ' ZWahl is k1 for descriptor m and 0 for all others; ForceFlag and ZWahl
                        ' stay set until they are cleared after the loop.
                        ForceFlag = True
                        For i = 1 To DesZahl
                            If i = m Then ZWahl(i) = k1 Else ZWahl(i) = 0
                        Next i
                    End If

                    '''2. Schritt
                    '''a) Zufällige Erzeugung eines Bildprofils
                    '''b) Bestimmung der zugehörigen Deskriptorkombination
                    SznZahl = 0
                    For j = 1 To DesZahl
                        grpInit(j) = 1
                    Next j
                    ' Starting the first digit at 0 makes the first increment produce the all-ones
                    ' profile.
                    grpInit(1) = 0
                    For n = 1 To N_MC
                        frmProgress.pgbAuswertung.Value = Int(Quorum * n)
                        If Solver Then 'Simples Abzählsystem
                            ' This is an odometer with carry; for states (2,3) it yields
                            ' (1,1),(2,1),(1,2),(2,2),(1,3),(2,3), exactly N_MC = 6 profiles, so
                            ' the last digit never needs a wrap.
                            grpInit(1) = grpInit(1) + 1
                            For k = 1 To DesZahl - 1
                                If grpInit(k) > ZusZahl(k) Then
                                    grpInit(k) = 1
                                    grpInit(k + 1) = grpInit(k + 1) + 1
                                End If
                            Next k
                        Else
                            For k = 1 To DesZahl
                                ' Int(ZusZahl·Rnd()+1) falls in 1..ZusZahl, and the clamp caps the
                                ' top value.
                                grpInit(k) = Int(ZusZahl(k) * Rnd() + 1)
                                If grpInit(k) > ZusZahl(k) Then grpInit(k) = ZusZahl(k)
                            Next k
                        End If
                        For k = 1 To DesZahl
                            grpcode(k) = grpInit(k)
                        Next k
                        z = 1
                        grptext(1) = ""
                        For k = 1 To DesZahl
                            grptext(1) = grptext(1) + Str(grpcode(k))
                        Next k
                        Do
                            z = z + 1
                            For k = 1 To DesZahl
                                Suk(k) = grpcode(k)
                            Next k
                            Sukzession()
                            For k = 1 To DesZahl
                                grpcode(k) = Suk(k)
                            Next k
                            grptext(z) = ""
                            For k = 1 To DesZahl
                                grptext(z) = grptext(z) + Str(grpcode(k))
                            Next
                            k = z - 1
                            ' The scan runs back from z-1 but stops at index 1 without comparing
                            ' it, so k = 1 counts as no repeat and the outer loop continues; the
                            ' cap of z at 100 keeps it inside grptext.
                            Do While Not grptext(k) = grptext(z) And k > 1
                                k = k - 1
                            Loop
                        Loop While k = 1 And z < 100
                        ' A distance of 1 means the last Sukzession step changed nothing, which
                        ' marks a fixed point. Longer cycles and runs that hit the cap are
                        ' dropped. A start profile that is already stable is caught at z = 3 with
                        ' k = 2.
                        If (z - k) = 1 Then
                            NeuerTest = False
                            If SznZahl = 0 Then
                                SznZahl = 1
                                SznList(SznZahl) = grptext(k)
                            Else
                                NeuerTest = True
                                For j = 1 To SznZahl
                                    ' An existing scenario only gains a hit.
                                    If SznList(j) = grptext(z) Then
                                        NeuerTest = False
                                        gList(j) = gList(j) + 1
                                    End If
                                Next j
                            End If
                            ' Once 10000 scenarios are stored, new ones are dropped, but existing
                            ' ones still gain hits.
                            If SznZahl = 10000 Then NeuerTest = False
                            If (NeuerTest) Then
                                SznZahl = SznZahl + 1
                                SznList(SznZahl) = grptext(k)
                            End If
                        End If
                    Next n

                    '''Vorteststop
                    If (m = 0 And SznZahl = 0) Then
                        frmProgress.Close()
                        MsgBox(X_frmSAusgabe_Proto13a & Str(Imax) & X_frmSAusgabe_Proto13b)
                        GoTo Ausstieg
                    End If

                    '''3. Schritt: Nullmodell
                    If (m = 0) Then
                        For j = 1 To DesZahl
                            For k = 1 To ZusZahl(j)
                                FoMK1(j, k) = 0
                            Next k
                        Next j
                        FoMn = 0
                        ' FoMK1(j,k) becomes the weighted share of hits whose descriptor j is in
                        ' state k, so the shares of each descriptor add up to about 1. The 1E-06
                        ' keeps the division defined when there are no hits.
                        For n = 1 To SznZahl
                            FoMn = FoMn + gList(n)
                            For j = 1 To DesZahl
                                alt = CLng(Val(Mid(SznList(n), (2 * j), 1)))
                                FoMK1(j, alt) = FoMK1(j, alt) + gList(n)
                            Next j
                        Next n
                        For j = 1 To DesZahl
                            For k = 1 To ZusZahl(j)
                                FoMK1(j, k) = FoMK1(j, k) / (FoMn + 1.0E-06)
                            Next k
                        Next j
                    Else 'm>0
                        '''4. Schritt
                        For j = 1 To DesZahl
                            For k = 1 To ZusZahl(j)
                                FoM(j, k) = 0
                            Next k
                        Next j
                        FoMn = 0
                        For n = 1 To SznZahl
                            FoMn = FoMn + gList(n)
                            For j = 1 To DesZahl
                                alt = CLng(Val(Mid(SznList(n), (2 * j), 1)))
                                FoM(j, alt) = FoM(j, alt) + gList(n)
                            Next j
                        Next n
                        'Berechnung der Abweichung vom Nullmodell
                        For j = 1 To DesZahl
                            For k = 1 To ZusZahl(j)
                                ' For example, a forced share of 0.75 against a baseline of 0.5
                                ' gives Int(25 + 0.5) = 25 percentage points, and a share below
                                ' the baseline gives a negative value.
                                ErgDat(m, k1, j, k) = Int((100 * ((FoM(j, k) / (FoMn + 1.0E-06)) - FoMK1(j, k))) + 0.5)
                                If ErgDat(m, k1, j, k) > 100 Then Stop
                            Next k
                        Next j
                        '''5. Schritt Abschuss der Grundgesamtheitssubstitution
                        If SznZahl = 0 Then
                            ' With no fixed point, FoM stays zero and this row of ErgDat only
                            ' holds the negated baseline, so AFlag marks such passes.
                            AFlag(m, k1) = False
                        Else
                            AFlag(m, k1) = True
                        End If

                    End If
                Next k1
            Next m

            ' Forcing is cleared here so that later runs are unforced.
            ForceFlag = False

            For i = 1 To DesZahl
                ZWahl(i) = 0
            Next i

            frmProgress.Close()
            GenCI(False)
            frmEdit.Show()
            frmEdit.Text = frmMain.mnuProfilAnaP.Text & " [%]"
            frmEdit.cmdAuf.Visible = False
            frmEdit.cmdAb.Visible = False
            frmEdit.cmdEnde.Visible = False
            frmEdit.cmdDruck.Visible = True
            ' At this point SznZahl holds the count from the last forced pass only, so every
            ' forced state is checked through AFlag.
            SznGefunden = False
            For i = 1 To DesZahl
                For k = 1 To ZusZahl(i)
                    If AFlag(i, k) Then SznGefunden = True
                Next k
            Next i
            If Not SznGefunden Then
                If Not ProtFlag Then
                    frmSAusgabe.Close()
                End If
                MsgBox(X_frmSAusgabe_Proto13a & Str(Imax) & X_frmSAusgabe_Proto13b)
            End If
        End If
Ausstieg:

    End Sub

    '''--------------------------------------------------------------------------------------
    ''' <summary>
    ''' Überprüfung auf Bestehen von Deskriptorkorrelationen
    ''' </summary>
    '''--------------------------------------------------------------------------------------
    Sub KorrAna_mG()
        Dim i As Single, a As Single, b As Single, c As Single, d As Single
        Dim i1 As Long, i2 As Long, j1 As Long, j2 As Long
        Dim k1 As Long, k2 As Long
        Dim x As Single
        Dim alt1 As Integer, alt2 As Integer

        ' ErgDat is cleared before the guard, so with fewer than two scenarios it stays all zero
        ' and nothing is shown.
        ReDim ErgDat(DesZahl, ZusZahlM, DesZahl, ZusZahlM)

        If SznZahl < 2 Then
            Exit Sub
        End If

        For i1 = 1 To DesZahl - 1
            For i2 = i1 + 1 To DesZahl
                For j1 = 1 To ZusZahl(i1)
                    For j2 = 1 To ZusZahl(i2)
                        a = 0
                        b = 0
                        c = 0
                        d = 0
                        ' This builds a 2×2 table weighted by the hit counts: d has both states
                        ' present, b only j1, c only j2, and a neither.
                        For k1 = 1 To SznZahl
                            alt1 = CInt(Val(Mid(SznList(k1), (2 * i1), 1)))
                            alt2 = CInt(Val(Mid(SznList(k1), (2 * i2), 1)))
                            If alt1 <> j1 And alt2 <> j2 Then a = a + gList(k1)
                            If alt1 = j1 And alt2 <> j2 Then b = b + gList(k1)
                            If alt1 <> j1 And alt2 = j2 Then c = c + gList(k1)
                            If alt1 = j1 And alt2 = j2 Then d = d + gList(k1)
                        Next k1
                        ' The phi coefficient is (ad−bc)/√x; for example, a=5, b=1, c=1, d=3 gives
                        ' 14/√576 ≈ 0.583. An empty margin makes x zero, and phi is then set to 0.
                        x = (a + b) * (c + d) * (a + c) * (b + d)
                        If x > 0 Then
                            i = ((a * d) - (b * c)) / System.Math.Sqrt(x)
                        Else
                            i = 0
                        End If
                        ' Fix truncates toward zero, so 58.3 becomes 58 and −58.3 becomes −58, and
                        ' the matrix is kept symmetric.
                        ErgDat(i1, j1, i2, j2) = Fix(100 * i)
                        ErgDat(i2, j2, i1, j1) = Fix(100 * i)
                    Next j2
                Next j1
            Next i2
        Next i1

        ' States of the same descriptor exclude one another, so their cells, including the
        ' diagonal, are set to 0.
        For i1 = 1 To DesZahl
            For j1 = 1 To ZusZahl(i1)
                For j2 = 1 To ZusZahl(i1)
                    ErgDat(i1, j1, i1, j2) = 0
                Next j2
            Next j1
        Next i1

        For i1 = 1 To DesZahl
            For j1 = 1 To ZusZahl(i1)
                ' Unlike the profile analysis, every state is marked as having a result.
                AFlag(i1, j1) = True
            Next j1
        Next i1

        frmProgress.Close()
        GenCI(False)
        frmEdit.Show()
        frmEdit.Text = frmMain.mnuKorrelationen.Text & " [%]"
        frmEdit.cmdAuf.Visible = False
        frmEdit.cmdAb.Visible = False
        frmEdit.cmdEnde.Visible = False
        frmEdit.cmdDruck.Visible = True
        frmEdit.grdEdit.ReadOnly = True

    End Sub
End Module
