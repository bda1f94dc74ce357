' Finds the stable scenarios of a cross-impact matrix and then thins them to a diverse subset.
' StatAttraktoren either walks every state combination (Solver) or samples N_MonteCarlo random
' ones, and follows Sukzession from each start until a state repeats. It keeps fixed points that
' match the fixed choices in ZWahl, counts how often each is hit, scores it with W, KO and NIK,
' sorts the list and saves it in the *0 arrays. SelectionManager restores from those saved arrays
' at its start, so it depends on StatAttraktoren having run, and picks scenarios that differ in as
' many descriptors as possible. Both share the parallel arrays SznList, gList, KO, NIK, W and
' SznTitel, indexed from 1 to SznZahl.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports var = ScenarioWizard4.Variable
Partial Module Auswertung
    ''' <summary>
    ''' Reduces the working list by greedy max-min distance: either until the nearest distance would
    ''' fall below SelManDiv (optSelManDiv) or until SelManNum scenarios are picked (optSelManNum).
    ''' The picks overwrite positions 1..SznZahl of the working arrays, and the result goes to the
    ''' protocol.
    ''' </summary>
    Public Sub SelectionManager()

        ' Scratch copies that gather the chosen scenarios before they are written back, so no
        ' source entry is overwritten while a later pick still needs it.
        Dim SznList1() As String, KO1() As Integer, NIK1() As Integer
        Dim W1() As Integer, SznTitel1() As String, gList1() As Single
        ' ind(k) holds the position, in the sorted list, of the k-th chosen scenario.
        Dim ind() As Integer

        'Ausgangssituation
        SznZahl = SznZahl0
        ' Restores the full result saved by StatAttraktoren, so repeated calls start from the
        ' whole list instead of shrinking an already reduced one.
        For i As Integer = 1 To SznZahl
            SznList(i) = SznList0(i)
            gList(i) = gList0(i)
            KO(i) = KO0(i)
            NIK(i) = NIK0(i)
            W(i) = W0(i)
            SznTitel(i) = SznTitel0(i)
        Next i

        'Filter
        If frmZusbest.Visible And FilterContext = 2 Then Call ExecFilter() 'AutoFilter

        'SznZahl muss  groesser 2 sein
        If SznZahl < 3 Then
            ' With fewer than three scenarios there is nothing to choose beyond a pair, so the
            ' count is cleared before the protocol window is shown.
            SznZahl = 0
            Protokoll_Fenster()
            MsgBox(X_SelMan_Msg_3)
            Exit Sub
        End If


        Dim Done As Boolean, h As Integer, g As Single
        Dim Temp As String

        ' Both option blocks are tested independently; if both flags are set, the number block
        ' below works on the list this block already reduced.
        If optSelManDiv Then

            'Sortierung
            Do
                ' Bubble sort by KO, descending, swapping all six parallel arrays together.
                ' Because the later max searches keep the first index on ties, scenarios with a
                ' higher KO win ties.
                Done = True
                For i As Integer = 1 To (SznZahl - 1)
                    If KO(i) < KO(i + 1) Then
                        Temp = SznList(i)
                        SznList(i) = SznList(i + 1)
                        SznList(i + 1) = Temp
                        h = W(i)
                        W(i) = W(i + 1)
                        W(i + 1) = h
                        g = gList(i)
                        gList(i) = gList(i + 1)
                        gList(i + 1) = g
                        h = KO(i)
                        KO(i) = KO(i + 1)
                        KO(i + 1) = h
                        h = NIK(i)
                        NIK(i) = NIK(i + 1)
                        NIK(i + 1) = h
                        Temp = SznTitel(i)
                        SznTitel(i) = SznTitel(i + 1)
                        SznTitel(i + 1) = Temp
                        Done = False
                    End If
                Next i
            Loop While Not Done

            'Diversity-Matrix berechnen
            Dim dia(,), Max, Min As Integer
            Dim x As Integer

            ' Arrays are sized by the current count and used from index 1.
            ReDim dia(var.SznZahl, var.SznZahl)
            ReDim SznList1(var.SznZahl)
            ReDim W1(var.SznZahl)
            ReDim gList1(var.SznZahl)
            ReDim KO1(var.SznZahl)
            ReDim NIK1(var.SznZahl)
            ReDim SznTitel1(var.SznZahl)

            ReDim ind(var.SznZahl)

            'Diversity
            For i As Integer = 1 To (SznZahl - 1)
                For j As Integer = i + 1 To SznZahl
                    ' dia(i,j) counts the descriptors whose state differs. Scenario strings are
                    ' joined from Str() pieces, each a space plus the state number, so character
                    ' 2*k is the state of descriptor k; " 1 2 3" against " 1 3 3" gives 1. This
                    ' holds while every state number has one digit.
                    x = 0
                    For k As Integer = 1 To var.DesZahl
                        If Not ((Mid(SznList(i), 2 * k, 1) = Mid(SznList(j), 2 * k, 1))) Then x = x + 1
                    Next k
                    dia(i, j) = x
                    ' Mirrored so that dia(j, ind(k)) below can be read with either index order.
                    dia(j, i) = dia(i, j)
                Next j
            Next i

            'max. Wert suchen
            Max = 0
            ' The most distant pair seeds the selection as ind(1) and ind(2); the strict > keeps
            ' the earliest pair on ties.
            For i As Integer = 1 To (SznZahl - 1)
                For j As Integer = i + 1 To SznZahl
                    If dia(i, j) > Max Then
                        Max = dia(i, j) : ind(1) = i : ind(2) = j
                    End If
                Next j
            Next i

            ' When even the best pair is below the requested diversity, the threshold drops to
            ' that pair's distance and the form field is updated, so at least the pair remains.
            If Max < var.SelManDiv Then
                var.SelManDiv = Max
                frmConSelMan.txtDiversity.Text = Str(var.SelManDiv)
                MsgBox(X_SelMan_Msg_2)
            End If

            'weitere maximal differente Szenarios suchen
            Dim imax As Integer
            Dim zaehler As Integer

            imax = 2
            ' Greedy max-min: for each candidate j, Min is its distance to the nearest scenario
            ' already chosen, and the candidate with the largest Min is taken. Chosen scenarios
            ' are at distance 0 from themselves, so they are not picked again while Max stays
            ' above 0. Min starts at 1000, above any count of differing descriptors.
            For i As Integer = 3 To SznZahl
                Max = 0
                For j As Integer = 1 To SznZahl
                    Min = 1000
                    For k As Integer = 1 To (i - 1)
                        If dia(j, ind(k)) < Min Then Min = dia(j, ind(k))
                    Next k
                    If Min > Max Then Max = Min : zaehler = j
                Next j
                ' Selection stops at the first step whose best candidate is closer than SelManDiv
                ' to the chosen set. Example: with SelManDiv 3 and best Min values 4, 3, 2 at
                ' steps 3, 4, 5, two scenarios are added and imax ends at 4.
                If Max >= var.SelManDiv Then
                    ind(i) = zaehler : imax = i
                Else
                    Exit For
                End If
            Next i

            'Ergebnisbestimmung und -ausgabe
            For i As Integer = 1 To imax
                ' Gather through ind first, then copy back in a second pass.
                SznList1(i) = SznList(ind(i))
                KO1(i) = KO(ind(i))
                NIK1(i) = NIK(ind(i))
                W1(i) = W(ind(i))
                gList1(i) = gList(ind(i))
                SznTitel1(i) = SznTitel(ind(i))
            Next i

            For i As Integer = 1 To imax
                SznList(i) = SznList1(i)
                KO(i) = KO1(i)
                NIK(i) = NIK1(i)
                W(i) = W1(i)
                gList(i) = gList1(i)
                SznTitel(i) = SznTitel1(i)
            Next i

            ' Entries beyond imax stay in the arrays but lie outside SznZahl.
            SznZahl = imax

        End If

        If optSelManNum Then

            ' The requested count is capped at the number available, and the form field shows the
            ' capped value.
            If SznZahl < SelManNum Then
                MsgBox(X_SelMan_Msg_1)
                SelManNum = SznZahl
                frmConSelMan.txtNumber.Text = Str(SelManNum)
            End If

            'Sortierung
            Do
                ' Same KO sort as in the diversity block, so ties again favour higher KO.
                Done = True
                For i As Integer = 1 To (SznZahl - 1)
                    If KO(i) < KO(i + 1) Then
                        Temp = SznList(i)
                        SznList(i) = SznList(i + 1)
                        SznList(i + 1) = Temp
                        h = W(i)
                        W(i) = W(i + 1)
                        W(i + 1) = h
                        g = gList(i)
                        gList(i) = gList(i + 1)
                        gList(i + 1) = g
                        h = KO(i)
                        KO(i) = KO(i + 1)
                        KO(i + 1) = h
                        h = NIK(i)
                        NIK(i) = NIK(i + 1)
                        NIK(i + 1) = h
                        Temp = SznTitel(i)
                        SznTitel(i) = SznTitel(i + 1)
                        SznTitel(i + 1) = Temp
                        Done = False
                    End If
                Next i
            Loop While Not Done

            'Diversity-Matrix berechnen
            Dim dia(,), Max, Min As Integer
            Dim x As Integer

            ReDim dia(var.SznZahl, var.SznZahl)
            ReDim SznList1(var.SznZahl)
            ReDim W1(var.SznZahl)
            ReDim gList1(var.SznZahl)
            ReDim KO1(var.SznZahl)
            ReDim NIK1(var.SznZahl)
            ReDim SznTitel1(var.SznZahl)

            ReDim ind(var.SznZahl)

            'Diversity
            For i As Integer = 1 To (SznZahl - 1)
                For j As Integer = i + 1 To SznZahl
                    x = 0
                    ' Same distance rule: character 2*k holds the state of descriptor k.
                    For k As Integer = 1 To var.DesZahl
                        If Not ((Mid(SznList(i), 2 * k, 1) = Mid(SznList(j), 2 * k, 1))) Then x = x + 1
                    Next k
                    dia(i, j) = x
                    dia(j, i) = dia(i, j)
                Next j
            Next i

            'max. Wert suchen
            Max = 0
            For i As Integer = 1 To (SznZahl - 1)
                For j As Integer = i + 1 To SznZahl
                    If dia(i, j) > Max Then
                        Max = dia(i, j) : ind(1) = i : ind(2) = j
                    End If
                Next j
            Next i
            ' In this block SelManDiv is a reported result rather than a threshold: first the best
            ' pair's distance, then replaced below.
            var.SelManDiv = Max

            'weitere maximal differente Szenarios suchen
            Dim zaehler As Integer

            If var.SelManNum > 2 Then

                ' Unlike the diversity block, exactly SelManNum − 2 more scenarios are added, with
                ' no distance limit.
                For i As Integer = 3 To var.SelManNum
                    Max = 0
                    For j As Integer = 1 To SznZahl
                        Min = 1000
                        For k As Integer = 1 To (i - 1)
                            If dia(j, ind(k)) < Min Then Min = dia(j, ind(k))
                        Next k
                        If Min > Max Then Max = Min : zaehler = j
                    Next j
                    ind(i) = zaehler
                Next i
                ' A candidate's nearest distance can only shrink as the set grows, so this last
                ' Max is the smallest distance between any two chosen scenarios.
                var.SelManDiv = Max

            End If

            'Ergebnisbestimmung und -ausgabe
            For i As Integer = 1 To var.SelManNum
                SznList1(i) = SznList(ind(i))
                KO1(i) = KO(ind(i))
                NIK1(i) = NIK(ind(i))
                W1(i) = W(ind(i))
                gList1(i) = gList(ind(i))
                SznTitel1(i) = SznTitel(ind(i))
            Next i

            For i As Integer = 1 To var.SelManNum
                SznList(i) = SznList1(i)
                KO(i) = KO1(i)
                NIK(i) = NIK1(i)
                W(i) = W1(i)
                gList(i) = gList1(i)
                SznTitel(i) = SznTitel1(i)
            Next i

            ' The count becomes the requested number.
            SznZahl = var.SelManNum

        End If

        frmProgress.Close()
        ' ProtFlag chooses output to a file or to the protocol window.
        If var.ProtFlag = True Then
            Protokoll_Datei()
        Else
            Protokoll_Fenster()
        End If

    End Sub

    '-----------------------------------------------------------------------------------------------------
    ' Prinzip: Aufruf MC-Verfahren mit Zufallszahlen
    '-----------------------------------------------------------------------------------------------------
    Public Sub StatAttraktoren()

        ' Iwert first holds the number of starts and is then reused as the step counter inside one
        ' run. The For bound is fixed when the loop begins, so the reuse does not change the
        ' number of starts.
        Dim Iwert, Iind, Stat_Anzahl, SF As Long
        Dim ProzKomp As Single
        Dim ind, jnd, jnd_ As Long, Prozent As Single
        ' Zug_Last is the current start state per descriptor, and AktuellerZug is the state being
        ' iterated; both have room for descriptors 1 to 199.
        Dim AktuellerZug(), Zug_Last() As Integer
        Dim Konflikt, Instabil, settle As Boolean
        Dim Differenz_a, Differenz_b As Long
        ' Sznario holds the state strings visited from one start; the inner loop stops once Iwert
        ' reaches 100, well within the 200 slots.
        Dim Sznario(200) As String, SznLast As Long
        Dim sicher() As Boolean

        ReDim Zug_Last(199)
        ReDim AktuellerZug(199)

        ' The result arrays hold at most 10000 scenarios; the add step below enforces that cap.
        ReDim var.gList(10000)
        ReDim var.SznList(10000)
        ReDim var.SznTitel(10000)
        ReDim var.W(10000)
        ReDim var.KO(10000)
        ReDim var.NIK(10000)

        ReDim sicher(199)

        frmProgress.Show()

        'Anzahl Szenarien bestimmen
        ProzKomp = 0
        ' ProzKomp is the natural log of the product of all state counts, so the number of
        ' combinations is checked against a fixed limit before Iwert multiplies it out.
        For i As Integer = 1 To var.DesZahl
            ProzKomp = ProzKomp + Math.Log(var.ZusZahl(i))
        Next i

        ' The limit applies only in Solver mode; Monte Carlo uses the fixed N_MonteCarlo count.
        If (var.Solver = True) And (ProzKomp > 43.668) Then
            frmProgress.Close()
            MsgBox(X_Overflow)
            Exit Sub
        End If

        If var.Solver = True Then
            Iwert = 1
            For i As Integer = 1 To var.DesZahl
                Iwert = Iwert * var.ZusZahl(i)
            Next i
        Else
            Iwert = var.N_MonteCarlo
        End If

        ' Progress per start; with Iwert 200 each start adds 0.5 percent to the bar.
        Prozent = 100 / Iwert

        'Untersuche welchen Descriptor man sicher nicht mehr berücksichtigen muss
        For ind = 1 To var.DesZahl
            ' sicher(ind) becomes True if any CIM entry whose third and fourth indices address
            ' descriptor ind is nonzero; only such descriptors enter KO.
            sicher(ind) = False
            For jnd = 1 To var.DesZahl
                For jnd_ = 1 To var.ZusZahl(ind)
                    For Iind = 1 To var.ZusZahl(jnd)
                        If var.CIM(jnd, Iind, ind, jnd_) Then sicher(ind) = True
                    Next Iind
                Next jnd_
            Next jnd
        Next ind

        ' gList counts hits per scenario; a new scenario starts at 1, and each later start that
        ' settles on it adds 1.
        For Iind = 1 To 10000
            gList(Iind) = 1.0
        Next Iind

        var.SznZahl = 0
        For i As Integer = 1 To var.DesZahl
            Zug_Last(i) = 1
        Next i

        ' DoEvents once every SznLast starts keeps the forms responsive.
        SznLast = 10000
        ' Starting descriptor 1 at 0 lets the first increment produce the all-ones state.
        Zug_Last(1) = 0

        '------------------------------------------------------------------------------------------------
        For Iind = 1 To Iwert
            If (Iind Mod SznLast) = 0 Then System.Windows.Forms.Application.DoEvents()
            frmProgress.pgbAuswertung.Value = Int(Prozent * Iind)

            If var.Solver = True Then
                ' Odometer increment with descriptor 1 as the lowest digit. Example: with state
                ' counts (2, 3) the starts run (1,1), (2,1), (1,2), (2,2), (1,3), (2,3), six in
                ' all, which equals Iwert.
                Zug_Last(1) = Zug_Last(1) + 1
                For Stat_Anzahl = 1 To (var.DesZahl - 1)
                    If Zug_Last(Stat_Anzahl) > var.ZusZahl(Stat_Anzahl) Then
                        Zug_Last(Stat_Anzahl) = 1
                        Zug_Last((Stat_Anzahl + 1)) = Zug_Last((Stat_Anzahl + 1)) + 1
                    End If
                Next Stat_Anzahl
            Else
                For Stat_Anzahl = 1 To var.DesZahl
                    ' Random state in 1..ZusZahl; the clamp keeps it within that range.
                    Zug_Last(Stat_Anzahl) = Int((var.ZusZahl(Stat_Anzahl) * Rnd()) + 1)
                    If Zug_Last(Stat_Anzahl) > var.ZusZahl(Stat_Anzahl) Then
                        Zug_Last(Stat_Anzahl) = var.ZusZahl(Stat_Anzahl)
                    End If
                Next Stat_Anzahl
            End If

            For Stat_Anzahl = 1 To var.DesZahl
                AktuellerZug(Stat_Anzahl) = Zug_Last(Stat_Anzahl)
            Next Stat_Anzahl

            ' Sznario(1) is the start state, and Iwert now counts the steps taken.
            Iwert = 1
            Sznario(1) = ""
            For Stat_Anzahl = 1 To var.DesZahl
                Sznario(1) = Sznario(1) & Str(AktuellerZug(Stat_Anzahl))
            Next Stat_Anzahl

            '------------------------------------------------------------------------------------------------
            Do
                Iwert = Iwert + 1

                For Stat_Anzahl = 1 To var.DesZahl
                    ' Sukzession takes its input from var.Suk, and its result is read back from
                    ' there.
                    var.Suk(Stat_Anzahl) = AktuellerZug(Stat_Anzahl)
                Next Stat_Anzahl

                Sukzession()

                For Stat_Anzahl = 1 To var.DesZahl
                    AktuellerZug(Stat_Anzahl) = var.Suk(Stat_Anzahl)
                Next Stat_Anzahl

                Sznario(Iwert) = ""
                For Stat_Anzahl = 1 To var.DesZahl
                    Sznario(Iwert) = Sznario(Iwert) & Str(AktuellerZug(Stat_Anzahl))
                Next Stat_Anzahl

                ' Backward search for an earlier identical state. The loop also stops at 1 without
                ' a match, so SF = 1 means either no repeat or a return to the start; both keep
                ' iterating, and a return to the start is then found one step later at SF = 2.
                For Stat_Anzahl = (Iwert - 1) To 1 Step -1
                    If (Sznario(Stat_Anzahl) = Sznario(Iwert)) Or (Stat_Anzahl <= 1) Then Exit For
                Next Stat_Anzahl
                SF = Stat_Anzahl

            Loop While ((SF = 1) And (Iwert < 100))

            ' settle requires each descriptor fixed in ZWahl (a value above 0) to hold that state;
            ' 0 leaves a descriptor free.
            settle = True
            For Stat_Anzahl = 1 To var.DesZahl
                If (var.ZWahl(Stat_Anzahl) > 0) And (var.ZWahl(Stat_Anzahl) <> AktuellerZug(Stat_Anzahl)) Then
                    settle = False
                End If
            Next Stat_Anzahl

            ' Iwert − SF = 1 means the last step reproduced the previous state, which is a fixed
            ' point; cycles and runs that hit the step limit are dropped.
            If ((Iwert - SF) = 1) And (settle = True) Then
                Konflikt = False
                ' The first scenario is added directly; later ones are looked up first.
                If var.SznZahl = 0 Then
                    var.SznZahl = 1
                    var.SznList(var.SznZahl) = Sznario(SF)
                    ' W sums CIM(i, state of i, j, state of j) over all descriptor pairs. When
                    ' ForceFlag is set, pairs whose target descriptor is fixed by ZWahl are left
                    ' out.
                    var.W(var.SznZahl) = 0
                    For i As Integer = 1 To var.DesZahl
                        For j As Integer = 1 To var.DesZahl
                            If (var.ZWahl(j) = 0) Or (var.ForceFlag = False) Then _
                                var.W(var.SznZahl) = var.W(var.SznZahl) + var.CIM(i, AktuellerZug(i), j, AktuellerZug(j))
                        Next j
                    Next i

                    ' KO starts at 10000 and becomes the smallest margin among the considered
                    ' descriptors: the impact sum on the current state minus the best sum on any
                    ' other state. Example: sums of 5 on the current state and 2 and 3 on the
                    ' others give a margin of 2. With only one state there is no alternative, and
                    ' the margin is 10000 plus the current sum.
                    var.KO(var.SznZahl) = 10000
                    For i As Integer = 1 To var.DesZahl
                        If (sicher(i) = True) And ((var.ZWahl(i) = 0) Or (var.ForceFlag = False)) Then
                            Differenz_a = -10000
                            For j As Integer = 1 To var.ZusZahl(i)
                                Differenz_b = 0
                                For k As Integer = 1 To var.DesZahl
                                    Differenz_b = Differenz_b + var.CIM(k, AktuellerZug(k), i, j)
                                Next k
                                If (j <> AktuellerZug(i)) And (Differenz_b > Differenz_a) Then Differenz_a = Differenz_b
                            Next j
                            Differenz_a = -Differenz_a
                            For k As Integer = 1 To var.DesZahl
                                Differenz_a = Differenz_a + var.CIM(k, AktuellerZug(k), i, AktuellerZug(i))
                            Next k
                            If var.KO(var.SznZahl) > Differenz_a Then var.KO(var.SznZahl) = CInt(Differenz_a)
                        End If
                    Next i

                    ' NIK counts the considered descriptors for which some state gets a strictly
                    ' larger impact sum than the current one; ties do not count.
                    var.NIK(var.SznZahl) = 0
                    For i As Integer = 1 To var.DesZahl
                        Differenz_a = 0
                        For j As Integer = 1 To var.DesZahl
                            Differenz_a = Differenz_a + var.CIM(j, AktuellerZug(j), i, AktuellerZug(i))
                        Next j
                        Instabil = False
                        For k As Integer = 1 To var.ZusZahl(i)
                            Differenz_b = 0
                            For j As Integer = 1 To var.DesZahl
                                Differenz_b = Differenz_b + var.CIM(j, AktuellerZug(j), i, k)
                            Next j
                            If Differenz_b > Differenz_a Then Instabil = True
                        Next k
                        If (Instabil = True) And ((var.ZWahl(i) = 0) Or (var.ForceFlag = False)) Then var.NIK(var.SznZahl) = var.NIK(var.SznZahl) + 1
                    Next i
                Else
                    ' Here Konflikt True means the scenario is not yet listed; a match adds one
                    ' hit instead of a new entry.
                    Konflikt = True
                    For Iwert = 1 To var.SznZahl
                        If var.SznList(Iwert) = Sznario(SF) Then
                            Konflikt = False
                            gList(Iwert) = gList(Iwert) + 1
                        End If
                    Next Iwert
                End If

                ' Once 10000 scenarios are stored, new ones are dropped, while hits on listed ones
                ' are still counted.
                If var.SznZahl = 10000 Then Konflikt = False

                If Konflikt = True Then
                    ' Scored exactly like the first scenario above.
                    var.SznZahl = var.SznZahl + 1
                    var.SznList(var.SznZahl) = Sznario(SF)
                    var.W(var.SznZahl) = 0
                    For i As Integer = 1 To var.DesZahl
                        For j As Integer = 1 To var.DesZahl
                            If (var.ZWahl(j) = 0) Or (var.ForceFlag = False) Then _
                                var.W(var.SznZahl) = var.W(var.SznZahl) + var.CIM(i, AktuellerZug(i), j, AktuellerZug(j))
                        Next j
                    Next i

                    var.KO(var.SznZahl) = 10000
                    For i As Integer = 1 To var.DesZahl
                        If (sicher(i) = True) And ((var.ZWahl(i) = 0) Or (var.ForceFlag = False)) Then
                            Differenz_a = -10000
                            For j As Integer = 1 To var.ZusZahl(i)
                                Differenz_b = 0
                                For k As Integer = 1 To var.DesZahl
                                    Differenz_b = Differenz_b + var.CIM(k, AktuellerZug(k), i, j)
                                Next k
                                If (j <> AktuellerZug(i)) And (Differenz_b > Differenz_a) Then Differenz_a = Differenz_b
                            Next j
                            Differenz_a = -Differenz_a
                            For k As Integer = 1 To var.DesZahl
                                Differenz_a = Differenz_a + var.CIM(k, AktuellerZug(k), i, AktuellerZug(i))
                            Next k
                            If var.KO(var.SznZahl) > Differenz_a Then var.KO(var.SznZahl) = CInt(Differenz_a)
                        End If
                    Next i

                    var.NIK(var.SznZahl) = 0
                    For i As Integer = 1 To var.DesZahl
                        Differenz_a = 0
                        For j As Integer = 1 To var.DesZahl
                            Differenz_a = Differenz_a + var.CIM(j, AktuellerZug(j), i, AktuellerZug(i))
                        Next j
                        Instabil = False
                        For k As Integer = 1 To var.ZusZahl(i)
                            Differenz_b = 0
                            For j As Integer = 1 To var.DesZahl
                                Differenz_b = Differenz_b + var.CIM(j, AktuellerZug(j), i, k)
                            Next j
                            If Differenz_b > Differenz_a Then Instabil = True
                        Next k
                        If (Instabil = True) And ((var.ZWahl(i) = 0) Or (var.ForceFlag = False)) Then var.NIK(var.SznZahl) = var.NIK(var.SznZahl) + 1
                    Next i
                End If
            End If
        Next Iind
        '------------------------------------------------------------------------------------------------

        var.PunktSumme = 0
        ' PunktSumme is the sum of the absolute values of every CIM entry.
        For i As Integer = 1 To var.DesZahl
            For j As Integer = 1 To var.ZusZahl(i)
                For k As Integer = 1 To var.DesZahl
                    For u As Integer = 1 To var.ZusZahl(k)
                        var.PunktSumme = var.PunktSumme + Math.Abs(var.CIM(i, j, k, u))
                    Next u
                Next k
            Next j
        Next i

        'Sortierung
        Dim Done As Boolean, Tauschen As Boolean, h As Integer
        Dim Temp As String

        ' OptSort1 keeps discovery order. Otherwise a bubble sort applies whichever criteria are
        ' set: name ascending (2), hits, KO or W descending (3 to 5), NIK ascending (6).
        If (var.OptSort1 = False) And (var.SznZahl > 1) Then
            Do
                Done = True
                For i As Integer = 1 To (var.SznZahl - 1)
                    Tauschen = False
                    If ((var.OptSort2 = True) And (var.SznList(i) > var.SznList((i + 1)))) Then Tauschen = True
                    If (var.OptSort3 = True) And (gList(i) < gList((i + 1))) Then Tauschen = True
                    If (var.OptSort4 = True) And (var.KO(i) < var.KO((i + 1))) Then Tauschen = True
                    If (var.OptSort5 = True) And (var.W(i) < var.W((i + 1))) Then Tauschen = True
                    If (var.OptSort6 = True) And (var.NIK(i) > var.NIK((i + 1))) Then Tauschen = True
                    If Tauschen = True Then
                        Temp = var.SznList(i)
                        var.SznList(i) = var.SznList(i + 1)
                        var.SznList(i + 1) = Temp
                        h = gList(i)
                        gList(i) = gList(i + 1)
                        gList(i + 1) = h
                        h = var.W(i)
                        var.W(i) = var.W(i + 1)
                        var.W(i + 1) = h
                        h = var.KO(i)
                        var.KO(i) = var.KO(i + 1)
                        var.KO(i + 1) = h
                        h = var.NIK(i)
                        var.NIK(i) = var.NIK(i + 1)
                        var.NIK(i + 1) = h
                        Done = False
                    End If
                Next i
            Loop While Not Done
        End If

        ' Saves the sorted result as the baseline that SelectionManager restores on each call.
        ReDim var.SznList0(var.SznZahl) : ReDim gList0(var.SznZahl) : ReDim var.KO0(var.SznZahl) : ReDim var.NIK0(var.SznZahl)
        ReDim var.W0(var.SznZahl) : ReDim var.SznTitel0(var.SznZahl)
        var.SznZahl0 = var.SznZahl
        For i As Integer = 1 To var.SznZahl
            var.SznList0(i) = var.SznList(i) : gList0(i) = gList(i) : var.KO0(i) = var.KO(i) : var.NIK0(i) = var.NIK(i)
            var.W0(i) = var.W(i) : var.SznTitel0(i) = var.SznTitel(i)
        Next i

        frmProgress.Close()
        If var.ProtFlag = True Then
            Protokoll_Datei()
        Else
            Protokoll_Fenster()
        End If

        ' No stable scenario was found: the output form is closed when not writing to a file, and
        ' a message reports var.Imax.
        If var.SznZahl = 0 Then
            If var.ProtFlag = False Then frmSAusgabe.Close()
            MsgBox(X_frmSAusgabe_Proto13a & Str(var.Imax) & X_frmSAusgabe_Proto13b)
        End If

    End Sub
End Module
