' Measures how strongly forcing one state of one descriptor changes the set of consistent
' scenarios, for every descriptor/state pair of the cross-impact matrix in Variable.CIM. A
' baseline pass enumerates all state combinations and keeps the accepted ones in StatSzenMat. One
' pass per state then adds T times 2,000,000,000 to that state's impact score and keeps the
' accepted scenarios in SzenMat. The two sets are compared by best descriptor agreement, and each
' result goes into CIMz. The results are written as text to frmAusgabe and packed into
' Variable.YWert for frmGrafik.
Partial Module Auswertung


    Sub Einflussanalyse_Zus(ByVal T As Integer)


        '-----------------------------------------------------------------------------------------------
        '                       E I N F L U S S A N A L Y S E   -   Zus
        '-----------------------------------------------------------------------------------------------

        Dim Z1, Z2 As Long
        Dim k As Long
        Dim i, j As Long, kmax As Integer
        Dim newsze As Boolean
        Dim alter As Long

        Dim laenge As Long                                                        'Variablen zum Zählen
        Dim x_MaxDepth As Integer
        ' SzenVect is resized later to DesZahl, but SzenVectBefore keeps 200 slots, so descriptor
        ' indices must stay below 200.
        Dim SzenVect(199), SzenVectBefore(199) As Integer                         'Szenarienvektoren
        ' Rows 1..x_Spalten hold the scenarios accepted in the current forced pass; it is
        ' overwritten for every descriptor/state pair.
        Dim SzenMat(1000, 199) As Integer                                         'Speichervariable für Situation
        ' Rows 1..x_Zeilen hold the scenarios accepted in the unforced baseline pass; it is filled
        ' once and reused by every forced pass.
        Dim StatSzenMat(1000, 199) As Integer                                     'Situationsmatrix
        Dim ZusVect() As Integer
        ' Result per descriptor and state, indexed (descriptor, state), so a descriptor may have
        ' at most 9 states here.
        Dim CIMz(199, 9) As Single                                                'Analyse Matrix
        Dim Weight As Single
        Dim LogCount As Long
        Dim Anzahl As Integer
        Dim Max_i As Long
        Dim CIM_Zeile, CIM_Spalte As Single
        Dim x_Zeilen, x_Spalten As Integer                                        'Anz. der Situat./Szenar.
        Dim CIM_Mul(,) As Single
        Dim CIM_Null As Boolean                                                   'Nur Nullen?
        Dim CIM_Gleich(,) As Integer
        ' Per forced scenario, the highest number of descriptors it shares with any baseline
        ' scenario.
        Dim Vergleich(1000) As Integer
        ' Per baseline scenario, the highest number of descriptors it shares with any forced
        ' scenario.
        Dim MaxAnzahl(1000) As Integer

        ' Serves three roles: the starting value for the minimum margin, the negative floor for
        ' the best alternative score, and the forcing offset applied in each forced pass.
        x_MaxDepth = 2000000000

        frmProgress.Show()
        '-----------------------------------------------------------------------------------
        '  Vorberechnung der Anzahl zu betrachtender Szenarien 
        '-----------------------------------------------------------------------------------
        'Aufpassen !! log gibt nur reelle Zahlen zurück:
        'r = Log(b)/Log(a) = Log_a b
        'r**a = b mit Potenzen
        'a**b = Exp(b*Log(a)) sonst
        '-----------------------------------------------------------------------------------

        Dim d_Log_Anzahl_Szen As Single
        Dim d_Zus, d_ZusZusZus, d_Anzahl_Szen As Long
        Dim d_Des, d_Zusatz As Long
        d_Log_Anzahl_Szen = 0
        ' Sums the natural logs of the state counts, giving the log of the number of combinations,
        ' e.g. counts 3,3,5 give ln 45 ≈ 3.81, without forming the product.
        For d_Zus = 1 To Variable.DesZahl                                         'z.B. Depth 10  ZusZahl=2
            d_Log_Anzahl_Szen = d_Log_Anzahl_Szen + Math.Log(Variable.ZusZahl(d_Zus))
        Next

        ' Only with Variable.Solver set, a combination count whose log exceeds this threshold
        ' aborts before any enumeration.
        If (Variable.Solver = True) And (d_Log_Anzahl_Szen > 43.668) Then
            frmProgress.Close()
            MsgBox(Variable.X_Overflow)
            Exit Sub
        End If

        Dim d_ZusZahl_Leng As Long
        d_ZusZahl_Leng = 1
        ' Product of state counts = number of scenarios each pass visits, e.g. 3*3*5 = 45.
        For d_Zus = 1 To Variable.DesZahl                                         'z.B. Depth 3+3+5=11  3*3*5=45
            d_ZusZahl_Leng = d_ZusZahl_Leng * Variable.ZusZahl(d_Zus)
        Next

        d_ZusZusZus = 0                                                           'Hilfsvariable
        For d_Zus = 1 To Variable.DesZahl                                         'Anzahl der Zusätze ermitteln
            d_ZusZusZus = d_ZusZusZus + Variable.ZusZahl(d_Zus)
        Next

        ' The progress bar advances once per descriptor/state pair, so with 11 states in total
        ' each pass adds about 9.09 and the last one reaches about 100.
        Weight = CSng(100 / d_ZusZusZus)                                          'Gewichtung für einzelnes Szenario

        ReDim SzenVect(Variable.DesZahl)
        ReDim ZusVect(Variable.ZusZahlM)
        ReDim CIM_Gleich(Variable.DesZahl, Variable.ZusZahlM)

        For d_Zus = 1 To Variable.DesZahl
            SzenVect(d_Zus) = 1
        Next
        ' The first descriptor starts at 0 because the loop increments before use, so the first
        ' scenario visited is all ones.
        SzenVect(1) = 0                                                           'Anfangssituation

        x_Zeilen = 0
        newsze = False

        ' Scores for the all-ones start scenario: for each target state, the impacts on it summed
        ' over every descriptor in state 1.
        For d_Zus = 1 To Variable.DesZahl
            For d_Zusatz = 1 To Variable.ZusZahl(d_Zus)
                CIM_Gleich(d_Zus, d_Zusatz) = 0                                   'Zeile
                For d_Des = 1 To Variable.DesZahl                                 'Spalte
                    CIM_Gleich(d_Zus, d_Zusatz) += Variable.CIM(d_Des, 1, d_Zus, d_Zusatz)
                Next
            Next
        Next

        For d_Anzahl_Szen = 1 To d_ZusZahl_Leng
            If Variable.BreakFlag Then GoTo Ende                                  'Abbruch möglich
            ' Odometer step: descriptor 1 counts fastest and carries into the next one. With
            ' counts (2,3), (2,1) becomes (3,1) and then (1,2). The last descriptor is never
            ' wrapped, because the loop stops after exactly d_ZusZahl_Leng scenarios.
            SzenVect(1) = SzenVect(1) + 1                                         'SzenarienMatrix erzeugen
            For d_Zus = 1 To Variable.DesZahl - 1
                If SzenVect(d_Zus) > Variable.ZusZahl(d_Zus) Then
                    SzenVect(d_Zus) = 1
                    SzenVect(d_Zus + 1) += 1
                End If
            Next

            ' Updates the scores incrementally: for each descriptor whose state changed, its old
            ' state's impact row is removed and its new one added. This keeps CIM_Gleich equal to
            ' the full sum for the current scenario. It is skipped on the first scenario, whose
            ' scores were just built.
            If newsze = True Then                                               'Anpassung für Steigerung des
                For d_Zus = 1 To Variable.DesZahl                                'Wertes
                    If SzenVectBefore(d_Zus) <> SzenVect(d_Zus) Then
                        For d_Des = 1 To Variable.DesZahl
                            For d_Zusatz = 1 To Variable.ZusZahl(d_Des)
                                CIM_Gleich(d_Des, d_Zusatz) -= Variable.CIM(d_Zus, SzenVectBefore(d_Zus), d_Des, d_Zusatz)
                                CIM_Gleich(d_Des, d_Zusatz) += Variable.CIM(d_Zus, SzenVect(d_Zus), d_Des, d_Zusatz)
                            Next
                        Next
                    End If
                Next
            End If

            For d_Zus = 1 To Variable.DesZahl                                     'Sichern des zurückliegenden
                SzenVectBefore(d_Zus) = SzenVect(d_Zus)                           'Szenarienvektors
            Next

            newsze = True
            kmax = x_MaxDepth
            CIM_Null = True

            ' For each descriptor the margin is its chosen state's score minus the best score
            ' among its other states. With scores (5,2,3), choosing state 1 gives 2 and choosing
            ' state 2 gives -3. kmax ends as the smallest margin.
            For d_Des = 1 To Variable.DesZahl
                alter = -x_MaxDepth

                For d_Zusatz = 1 To Variable.ZusZahl(d_Des)
                    If (d_Zusatz <> SzenVect(d_Des)) And (CIM_Gleich(d_Des, d_Zusatz) > alter) Then
                        alter = CIM_Gleich(d_Des, d_Zusatz)
                    End If
                Next
                alter = CIM_Gleich(d_Des, SzenVect(d_Des)) - alter
                If (kmax > alter) Then
                    kmax = CInt(alter)
                End If
                ' CIM_Null stays True only if no chosen state has a negative score.
                If (CIM_Gleich(d_Des, SzenVect(d_Des)) < 0) Then
                    CIM_Null = False
                End If
            Next

            ' Without KonFlag, a scenario is accepted when every chosen state is at most Imax
            ' below its best alternative; Imax 0 demands that each chosen state scores at least as
            ' high as every alternative. With KonFlag, only non-negative chosen-state scores are
            ' required.
            If (((Not Variable.KonFlag) And (kmax >= -Variable.Imax))) Or _
                (Variable.KonFlag And CIM_Null) Then
                x_Zeilen = x_Zeilen + 1
                ' Reaching the 1000th accepted scenario shows a message and jumps to Ende, so no
                ' results are shown or stored.
                If x_Zeilen = 1000 Then
                    MsgBox(Variable.X_EinflAna_MaxSzen)
                    frmProgress.Close()
                    GoTo Ende
                End If

                For d_Zus = 1 To Variable.DesZahl
                    StatSzenMat(x_Zeilen, d_Zus) = SzenVect(d_Zus)
                Next
            End If
        Next

        LogCount = 0
        ' One full enumeration per descriptor i and state j, compared afterwards against the
        ' baseline set.
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                LogCount = LogCount + 1
                frmProgress.pgbAuswertung.Value = Int(Weight * LogCount)

                For d_Zus = 1 To Variable.DesZahl                                 'Anfangsvektor 
                    SzenVect(d_Zus) = 1
                Next
                SzenVect(1) = 0                                                   'Anfangssituation

                x_Spalten = 0                                                     'Anzahl der Szenarien
                newsze = False

                ' Scores are rebuilt from scratch for each pass, because the previous pass left
                ' them at its last scenario.
                For d_Zus = 1 To Variable.DesZahl
                    For d_Zusatz = 1 To Variable.ZusZahl(d_Zus)
                        CIM_Gleich(d_Zus, d_Zusatz) = 0                           'CIM_Gleich 0 setzen
                        If (d_Zus = i) And (d_Zusatz = j) Then
                            ' The offset T * x_MaxDepth is added only to state j of descriptor i.
                            ' The incremental updates only add and subtract CIM entries, so it
                            ' stays for the whole pass, raising that state's score for T = 1 and
                            ' lowering it for negative T.
                            CIM_Gleich(d_Zus, d_Zusatz) = T * x_MaxDepth          'Kreuztab.
                        End If
                        For d_Des = 1 To Variable.DesZahl
                            CIM_Gleich(d_Zus, d_Zusatz) += Variable.CIM(d_Des, 1, d_Zus, d_Zusatz)
                        Next
                    Next
                Next

                For d_Anzahl_Szen = 1 To d_ZusZahl_Leng
                    If Variable.BreakFlag Then GoTo Ende                          'Abbruch möglich

                    SzenVect(1) = SzenVect(1) + 1                                 'SzenarienMatrix erzeugen
                    For d_Zus = 1 To Variable.DesZahl - 1
                        If SzenVect(d_Zus) > Variable.ZusZahl(d_Zus) Then
                            SzenVect(d_Zus) = 1
                            SzenVect(d_Zus + 1) = SzenVect(d_Zus + 1) + 1
                        End If
                    Next

                    If newsze = True Then                                         'Anpassung für Steigung des
                        For d_Zus = 1 To Variable.DesZahl                          'Wertes
                            If SzenVectBefore(d_Zus) <> SzenVect(d_Zus) Then
                                For d_Des = 1 To Variable.DesZahl
                                    For d_Zusatz = 1 To Variable.ZusZahl(d_Des)
                                        CIM_Gleich(d_Des, d_Zusatz) -= Variable.CIM(d_Zus, SzenVectBefore(d_Zus), d_Des, d_Zusatz)
                                        CIM_Gleich(d_Des, d_Zusatz) += Variable.CIM(d_Zus, SzenVect(d_Zus), d_Des, d_Zusatz)
                                    Next
                                Next
                            End If
                        Next
                    End If

                    For d_Zus = 1 To Variable.DesZahl                             'Sichern des 
                        SzenVectBefore(d_Zus) = SzenVect(d_Zus)                   'zurückliegenden 
                    Next                                                          'Szenarienvektors


                    newsze = True
                    kmax = x_MaxDepth

                    CIM_Null = True
                    For d_Des = 1 To Variable.DesZahl
                        alter = -x_MaxDepth

                        For d_Zusatz = 1 To Variable.ZusZahl(d_Des)
                            If (d_Zusatz <> SzenVect(d_Des)) And (CIM_Gleich(d_Des, d_Zusatz) > alter) Then
                                alter = CIM_Gleich(d_Des, d_Zusatz)
                            End If
                        Next

                        alter = CIM_Gleich(d_Des, SzenVect(d_Des)) - alter
                        If kmax > alter Then
                            kmax = CInt(alter)
                        End If
                        If CIM_Gleich(d_Des, SzenVect(d_Des)) < 0 Then
                            CIM_Null = False
                        End If
                    Next

                    ' Same acceptance rule as the baseline pass, applied to the forced scores.
                    If (((Not Variable.KonFlag) And (kmax >= -Variable.Imax))) Or _
                         (Variable.KonFlag And CIM_Null) Then
                        x_Spalten = x_Spalten + 1
                        If x_Spalten = 1000 Then
                            MsgBox(Variable.X_EinflAna_MaxSzen)
                            frmProgress.Close()
                            GoTo Ende
                        End If

                        For d_Zus = 1 To Variable.DesZahl
                            SzenMat(x_Spalten, d_Zus) = SzenVect(d_Zus)
                        Next
                    End If
                Next

                ' If either set is empty, the pair gets the largest possible value, DesZahl.
                ReDim CIM_Mul(x_Zeilen, x_Spalten)                                'Vergleich zwischen zwei
                If (x_Zeilen = 0) Or (x_Spalten = 0) Then                         '(keine Szen. vorhanden)
                    CIMz(i, j) = Variable.DesZahl
                    Continue For
                End If

                ' Agreement = number of descriptors with equal states, e.g. (1,2,1,3) against
                ' (1,2,2,3) gives 3.
                For Z2 = 1 To x_Zeilen
                    For Z1 = 1 To x_Spalten
                        Anzahl = 0
                        For k = 1 To Variable.DesZahl
                            If StatSzenMat(Z2, k) = SzenMat(Z1, k) Then
                                Anzahl = Anzahl + 1
                            End If
                            CIM_Mul(Z2, Z1) = Anzahl
                        Next
                    Next
                Next

                ' For each baseline scenario, its best agreement with any forced scenario is
                ' taken; the average of these becomes CIM_Zeile.
                For Z2 = 1 To x_Zeilen
                    Max_i = 0                                                     'Maximum aus einer Zeile
                    For Z1 = 1 To x_Spalten                                       'ermitteln und M.S. in
                        If (CIM_Mul(Z2, Z1) > Max_i) Then                         'MaxAnzahl(Z2) abspeichern
                            Max_i = CLng(CIM_Mul(Z2, Z1))
                        End If
                        MaxAnzahl(Z2) = CInt(Max_i)
                    Next
                Next

                CIM_Zeile = 0
                For Z2 = 1 To x_Zeilen                                            'CIM_Zeile für Addition
                    CIM_Zeile = CIM_Zeile + MaxAnzahl(Z2)                         'vorbereiten
                Next

                CIM_Zeile = CIM_Zeile / x_Zeilen
                ' For each forced scenario, its best agreement with any baseline scenario is
                ' taken; the average of these becomes CIM_Spalte.
                For Z1 = 1 To x_Spalten                                           'Maximum für Spalten
                    Max_i = 0
                    For Z2 = 1 To x_Zeilen
                        If (CIM_Mul(Z2, Z1) > Max_i) Then                         'ermitteln und M.S. in
                            Max_i = CLng(CIM_Mul(Z2, Z1))                         'Vergleich(Z1) abspeichern
                        End If
                        Vergleich(Z1) = CInt(Max_i)
                    Next
                Next

                CIM_Spalte = 0                                                    'CIM_Spalte für Addition 
                For Z1 = 1 To x_Spalten                                           'vorbereiten
                    CIM_Spalte = CIM_Spalte + Vergleich(Z1)
                Next

                CIM_Spalte = CIM_Spalte / x_Spalten
                ' The weaker of the two average matches is kept, so a change seen from either side
                ' counts.
                If CIM_Spalte < CIM_Zeile Then                                    'Minimum aus beiden errechnen
                    CIM_Zeile = CIM_Spalte
                End If

                ' Result = descriptors that differ on average, e.g. DesZahl 4, averages 3.5 and 3
                ' give 4 - 3 = 1.0.
                CIMz(i, j) = CSng(Variable.DesZahl - CIM_Zeile)                   'Ergebnis Subtraktion
            Next j
        Next i

        frmProgress.Close()

        ' The longest state name sets the padding width, so the values line up in one column.
        laenge = 0
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                If Len(Variable.ZusName(i, j)) > laenge Then 'Ermitteln der Namenslänge
                    laenge = Len(Variable.ZusName(i, j))
                End If
            Next j
        Next i

        frmAusgabe.Show()                                               'Anzeige des Textes in der 
        With frmAusgabe.txtAusgabe                                        'frmAusgabe erstellen
            .Text = frmMain.mnuEinflAna.Text + " " + Variable.CIMDateiName + ":" + vbCrLf
            ' T = 1 selects one menu caption for the heading; any other T selects the other.
            If T = 1 Then 'Zusätze hinzufügen
                .Text = .Text + frmMain.mnuEinflAnaZusP.Text + vbCrLf + vbCrLf
            Else
                .Text = .Text + frmMain.mnuEinflAnaZusM.Text + vbCrLf + vbCrLf
            End If
            For i = 1 To Variable.DesZahl
                .Text = .Text + Variable.DesName(i) + vbCrLf
                ' Descriptors with a single state print "-" instead of a value.
                If Variable.ZusZahl(i) > 1 Then
                    For j = 1 To Variable.ZusZahl(i)
                        .Text = .Text + "   " + Variable.ZusName(i, j).PadRight(laenge) + ": " + _
                            Format(CIMz(i, j), "000.0") + vbCrLf
                    Next

                Else
                    .Text = .Text + "   " + Variable.ZusName(i, 1).PadRight(laenge) + ": -" + vbCrLf
                End If
                .Text = .Text + "   " + vbCrLf
            Next
        End With
        'In Variablen speichern für Senden vorbereiten

        k = 0
        ' YWert gets all values of a descriptor in order, with a 0 between descriptors but none
        ' after the last. Counts (2,3) fill slots 1-2, a 0 in slot 3, then slots 4-6.
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                k = k + 1
                Variable.YWert(k) = CIMz(i, j)
            Next
            If i < Variable.DesZahl Then
                k = k + 1
                Variable.YWert(k) = 0
            End If
        Next

        ' Slot 0 holds the number of filled slots, 6 in that example, which includes the
        ' separators.
        Variable.YWert(0) = k                                         'Anzahl der Werte Yn in YWert(0)
        ' The graph form is reached through Variable.frm and starts at offset 0.
        Variable.frm = frmGrafik
        Variable.Offset = 0                                         'Offset setzen
        Variable.frm.Show()                                         'frmgrafik aufrufen

' Abort target for BreakFlag and the 1000-scenario limit; everything after the enumeration,
' including output, is skipped.
Ende:
    End Sub

End Module
