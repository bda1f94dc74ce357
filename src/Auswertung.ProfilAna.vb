' Enumerates every combination of descriptor states like an odometer and keeps those that pass an
' impact-balance consistency test, then measures how often each state occurs among them, weighted
' by gList. It then repeats the enumeration once for each descriptor state, with that state's
' balance raised by GG_OPT. For each of these runs it stores in ErgDat the rounded
' percentage-point change of every state's frequency against the unconditioned baseline. Both
' passes share the same incremental bookkeeping: ProfInh holds running impact sums per descriptor
' row, and SztIList records which source state each row currently includes. Results go to AFlag,
' ErgDat, GenCI and frmEdit, and frmProgress tracks the conditioned runs.
Partial Module Auswertung

    Public Sub ProfilAna()

        Dim IAkt() As Integer, SztIList(,) As Integer, Konsep As Boolean, GES As Long, IJ As Long, j As Long
        Dim IZ1 As Long, IZV As Long, RZV As Long, IPSumMin As Single, KonFlagS As Boolean
        Dim AS_Flag As Boolean, ProfInh(,) As Integer, DLogSum As Single, i As Long
        Dim SummeTDat As Long, HGPS As Single
        ' ProfDat and ProfDatA hold up to 1000 scenarios by descriptor, and PSum and PSumMin index
        ' states up to 9 per descriptor.
        Dim ProfDat(1000, 199) As Integer, ProfDatA(1000, 199) As Integer, PSumMin(199, 9) As Single, PSum(199, 9) As Single
        Dim PRTyp() As Boolean
        Dim GG_OPT As Integer
        Dim jList() As Integer
        Dim Imax_akt As Integer, k As Long, IMaxZ As Integer

        GG_OPT = 2000000000
        frmProgress.Show()
        DLogSum = 0
        ' The sum of logarithms equals the logarithm of the product GES built below, so the size
        ' check runs before that product is formed.
        For i = 1 To DesZahl
            DLogSum = DLogSum + Math.Log(ZusZahl(i))
        Next
        If Solver And DLogSum > 43.668 Then
            frmProgress.Close()
            MsgBox(X_Overflow)
            Exit Sub
        End If

        GES = 1
        For i = 1 To DesZahl
            GES = GES * ZusZahl(i)
        Next

        SummeTDat = 0
        For i = 1 To DesZahl
            SummeTDat = SummeTDat + ZusZahl(i)
        Next
        ' Percent of the progress bar per descriptor state, because the conditioned runs below
        ' make one pass per state; with 20 states in total each pass adds 5.
        HGPS = (100 / SummeTDat)

        ReDim IAkt(DesZahl), SztIList(DesZahl, DesZahl), jList(ZusZahlM)
        ReDim PRTyp(DesZahl), ProfInh(DesZahl, ZusZahlM), ErgDat(DesZahl, ZusZahlM, DesZahl, ZusZahlM)

        ' A descriptor stays True only if no entry of CIM targets any of its states; such rows are
        ' never tested, so they accept any state.
        For i = 1 To DesZahl
            PRTyp(i) = True
            For j = 1 To DesZahl
                For IZ1 = 1 To ZusZahl(i)
                    For IZV = 1 To ZusZahl(j)
                        If CIM(j, IZV, i, IZ1) Then PRTyp(i) = False
                    Next
                Next
            Next
        Next i

        For j = 1 To DesZahl
            IAkt(j) = 1
        Next j
        ' Starting the first digit at 0 makes the first increment inside the loop yield the
        ' all-ones combination, so GES increments visit every combination exactly once.
        IAkt(1) = 0
        IMaxZ = 0

        Konsep = False

        ' Impact sums for the all-ones start state: ProfInh(i, j) adds CIM(k, 1, i, j) over every
        ' source descriptor k.
        For i = 1 To DesZahl
            For j = 1 To ZusZahl(i)
                ProfInh(i, j) = 0
                For k = 1 To DesZahl
                    ProfInh(i, j) = ProfInh(i, j) + CIM(k, 1, i, j)
                Next k
            Next j
        Next i

        ' Invariant from here on: ProfInh(r, ·) equals the sum over i of CIM(i, SztIList(i, r), r,
        ' ·).
        For i = 1 To DesZahl
            For j = 1 To DesZahl
                SztIList(i, j) = 1
            Next j
        Next i

        For j = 1 To GES
            If BreakFlag Then GoTo Weg2
            ' The first digit runs fastest and carries upward; with ZusZahl = (2, 3), IAkt (2, 1)
            ' becomes (1, 2). The last digit is not carried, because GES bounds the loop.
            IAkt(1) = IAkt(1) + 1
            For RZV = 1 To (DesZahl - 1)
                If IAkt(RZV) > ZusZahl(RZV) Then
                    IAkt(RZV) = 1
                    IAkt(RZV + 1) = IAkt(RZV + 1) + 1
                End If
            Next RZV

            AS_Flag = True
            ' Each tested row catches up only on the sources whose state changed since it was last
            ' updated, by swapping the old CIM term for the new one. Rows skipped by an early Exit
            ' For catch up on a later combination.
            For RZV = 1 To DesZahl
                If PRTyp(RZV) = False Then
                    For i = 1 To DesZahl
                        If SztIList(i, RZV) <> IAkt(i) Then
                            For k = 1 To ZusZahl(RZV)
                                ProfInh(RZV, k) = ProfInh(RZV, k) - CIM(i, SztIList(i, RZV), RZV, k) + CIM(i, IAkt(i), RZV, k)
                            Next k
                            SztIList(i, RZV) = IAkt(i)
                        End If
                    Next i

                    KonFlagS = False
                    ' With KonFlag, the chosen state only needs a non-negative balance. Otherwise,
                    ' no state of the row may exceed the chosen state's balance by more than Imax.
                    If KonFlag Then
                        If ProfInh(RZV, IAkt(RZV)) < 0 Then KonFlagS = True
                    Else
                        For k = 1 To ZusZahl(RZV)
                            If ProfInh(RZV, k) > (ProfInh(RZV, IAkt(RZV)) + Imax) Then KonFlagS = True
                        Next k
                    End If
                    If KonFlagS Then
                        AS_Flag = False
                        Exit For
                    End If
                End If
            Next RZV

            If AS_Flag Then
                IMaxZ = IMaxZ + 1
                ' Overflow past the 1000 rows of ProfDat ends the whole analysis.
                If IMaxZ > 1000 Then
                    MsgBox(X_EinflAna_MaxSzen)
                    frmProgress.Close()
                    GoTo Weg2
                End If
                For i = 1 To DesZahl
                    ProfDat(IMaxZ, i) = IAkt(i)
                Next i
            End If

        Next

        If IMaxZ = 0 Then
            frmProgress.Close()
            MsgBox(X_frmSAusgabe_Proto13a & Str(Imax) & X_frmSAusgabe_Proto13b)
        Else
            ReDim SznList(IMaxZ)
            ' With OptWeight = 1 every scenario weighs 1. Otherwise SznList and SznZahl are filled
            ' from the scenario states before Raumgewichte is called, and the sums below read
            ' gList as the scenario weights.
            If OptWeight = 1 Then
                ReDim gList(IMaxZ)
                For i = 1 To IMaxZ
                    gList(i) = 1
                Next
            Else
                For IJ = 1 To IMaxZ
                    SznList(IJ) = ""
                    For i = 1 To DesZahl
                        SznList(IJ) = SznList(IJ) & Str(ProfDat(IJ, i))
                    Next i
                Next IJ
                SznZahl = IMaxZ
                Raumgewichte()
            End If
            For i = 1 To DesZahl
                For j = 1 To ZusZahl(i)
                    PSumMin(i, j) = 0
                Next j
            Next i
            IPSumMin = 0
            ' Weighted share of each state among the consistent scenarios; with four equally
            ' weighted scenarios, three of which put descriptor 1 in state 2, PSumMin(1, 2)
            ' becomes 0.75.
            For i = 1 To IMaxZ
                For j = 1 To DesZahl
                    PSumMin(j, ProfDat(i, j)) = PSumMin(j, ProfDat(i, j)) + gList(i)
                Next j
                IPSumMin = IPSumMin + gList(i)
            Next i

            If IMaxZ > 0 Then
                For j = 1 To DesZahl
                    For i = 1 To ZusZahl(j)
                        PSumMin(j, i) = PSumMin(j, i) / IPSumMin
                    Next i
                Next j
            End If

            SummeTDat = 0

            ' One conditioned run per descriptor state; SummeTDat now counts finished runs for the
            ' progress bar.
            For IZ1 = 1 To DesZahl
                For IZV = 1 To ZusZahl(IZ1)
                    SummeTDat = SummeTDat + 1
                    frmProgress.pgbAuswertung.Value = Int(HGPS * SummeTDat)
                    For j = 1 To DesZahl
                        IAkt(j) = 1
                    Next j
                    IAkt(1) = 0
                    Imax_akt = 0
                    Konsep = False

                    For i = 1 To DesZahl
                        For j = 1 To ZusZahl(i)
                            ProfInh(i, j) = 0
                            ' The huge balance on (IZ1, IZV) is kept through the incremental
                            ' swaps. Without KonFlag, a combination with IZ1 in another state
                            ' fails, because this state exceeds it by more than Imax. With
                            ' KonFlag, the chosen state passes whenever it is IZV. Either effect
                            ' needs PRTyp(IZ1) to be False.
                            If (i = IZ1) And (j = IZV) Then ProfInh(i, j) = 1 * GG_OPT
                            For k = 1 To DesZahl
                                ProfInh(i, j) = ProfInh(i, j) + CIM(k, 1, i, j)
                            Next k
                        Next j
                    Next i

                    ' Resets the bookkeeping so the invariant holds again for the new boosted
                    ' start sums.
                    For i = 1 To DesZahl
                        For j = 1 To DesZahl
                            SztIList(i, j) = 1
                        Next j
                    Next i

                    For j = 1 To GES
                        If BreakFlag Then GoTo Weg2
                        IAkt(1) = IAkt(1) + 1
                        For RZV = 1 To (DesZahl - 1)
                            If IAkt(RZV) > ZusZahl(RZV) Then
                                IAkt(RZV) = 1
                                IAkt(RZV + 1) = IAkt(RZV + 1) + 1
                            End If
                        Next RZV

                        AS_Flag = True
                        For RZV = 1 To DesZahl
                            If PRTyp(RZV) = False Then
                                For i = 1 To DesZahl
                                    If SztIList(i, RZV) <> IAkt(i) Then
                                        For k = 1 To ZusZahl(RZV)
                                            ProfInh(RZV, k) = ProfInh(RZV, k) - CIM(i, SztIList(i, RZV), RZV, k) + CIM(i, IAkt(i), RZV, k)
                                        Next k
                                        SztIList(i, RZV) = IAkt(i)
                                    End If
                                Next i

                                KonFlagS = False
                                If KonFlag Then
                                    If ProfInh(RZV, IAkt(RZV)) < 0 Then KonFlagS = True
                                Else
                                    For k = 1 To ZusZahl(RZV)
                                        If ProfInh(RZV, k) > (ProfInh(RZV, IAkt(RZV)) + Imax) Then KonFlagS = True
                                    Next k
                                End If
                                If KonFlagS Then
                                    AS_Flag = False
                                    Exit For
                                End If
                            End If
                        Next RZV

                        If AS_Flag Then
                            Imax_akt = Imax_akt + 1
                            ' ProfDatA also holds 1000 rows, and this pass aborts once the count
                            ' passes 1000.
                            If Imax_akt > 1000 Then
                                MsgBox(X_EinflAna_MaxSzen)
                                frmProgress.Close()
                                GoTo Weg2
                            End If
                            For i = 1 To DesZahl
                                ProfDatA(Imax_akt, i) = IAkt(i)
                            Next i
                        End If

                    Next j

                    ' Same weighting and frequency steps as the baseline, applied to the ProfDatA
                    ' scenarios of this run.
                    ReDim SznList(Imax_akt)
                    If OptWeight = 1 Then
                        ReDim gList(Imax_akt)
                        For i = 1 To Imax_akt
                            gList(i) = 1
                        Next
                    Else
                        For IJ = 1 To Imax_akt
                            SznList(IJ) = ""
                            For i = 1 To DesZahl
                                SznList(IJ) = SznList(IJ) & Str(ProfDatA(IJ, i))
                            Next i
                        Next IJ
                        SznZahl = Imax_akt
                        Raumgewichte()
                    End If
                    For i = 1 To DesZahl
                        For j = 1 To ZusZahl(i)
                            PSum(i, j) = 0
                        Next j
                    Next i
                    IPSumMin = 0
                    For IJ = 1 To Imax_akt
                        For i = 1 To DesZahl
                            PSum(i, ProfDatA(IJ, i)) = PSum(i, ProfDatA(IJ, i)) + gList(IJ)
                        Next i
                        IPSumMin = IPSumMin + gList(IJ)
                    Next IJ

                    ' AFlag marks whether the run kept any scenario. Without one, PSum stays zero,
                    ' so each ErgDat entry becomes the rounded negative baseline percentage.
                    If Imax_akt > 0 Then
                        For i = 1 To DesZahl
                            For j = 1 To ZusZahl(i)
                                PSum(i, j) = PSum(i, j) / IPSumMin
                            Next j
                        Next i
                        AFlag(IZ1, IZV) = True
                    Else
                        AFlag(IZ1, IZV) = False
                    End If

                    ' Rounded percentage-point shift; PSum 0.9 against PSumMin 0.75 gives Int(15 +
                    ' 0.5) = 15.
                    For i = 1 To DesZahl
                        For j = 1 To ZusZahl(i)
                            ErgDat(IZ1, IZV, i, j) = Int(100 * (PSum(i, j) - PSumMin(i, j)) + 0.5)
                        Next j
                    Next i
                Next IZV
            Next IZ1

            frmProgress.Close()
            frmProgress.Close()
            ' Output starts only after every conditioned run has completed. An interruption
            ' through BreakFlag or the 1000-scenario limit jumps to Weg2 and skips it.
            GenCI(False)

            frmEdit.Show()
            ' The editor is titled with the menu caption plus a percent marker; navigation buttons
            ' are hidden and only printing stays available.
            frmEdit.Text = frmMain.mnuProfilAnaP.Text & " [%]"
            frmEdit.cmdAuf.Visible = False
            frmEdit.cmdAb.Visible = False
            frmEdit.cmdEnde.Visible = False
            frmEdit.cmdDruck.Visible = True
        End If

Weg2:
    End Sub

End Module
