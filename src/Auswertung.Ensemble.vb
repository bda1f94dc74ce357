' Searches combinations that pick one level for each of the DesZahl factors, keeps those that
' enough of the EnsZahl ensemble members in CIE accept, and reports them. EnsembleLoesung either
' enumerates every combination or draws N_MonteCarlo random ones, scores each against every
' member, and stores the kept ones in SznList with their acceptance counts in gList. Statistik
' must run after it, since it reads SznList, SznZahl and gList to add per-level percentages to the
' report or to fill YWert for the chart form. KorrAna also reads SznList to build level-by-level
' correlations in ErgDat. All three read a level from a title string by its position.
Partial Module Auswertung

    'Berechnung der Ensemble_Lösungen
    Public Sub EnsembleLoesung()

        ' The work runs in three stages: clear CIM and optionally force CIE, then score each
        ' candidate against every member, then sort the kept candidates and build the report. The
        ' current candidate lives in Solist(1..DesZahl), and IKEns and SichList are rebuilt for
        ' each candidate.
        Dim Zaehlerdesfaktor As Long
        Dim Zaehlerzusfaktor As Long
        Dim Zaehleren As Long
        Dim Zaehlerens As Long
        Dim ZusFakT As Long
        Dim Schrittzahl As Long
        Dim DifT As Long
        Dim Summe As Single
        Dim Solist(199) As Integer
        Dim IKEns(199) As Integer
        Dim IED As Integer
        Dim Szn As Boolean
        ' Lin holds one sum per level of the factor being checked, with indexes up to 10, so the
        ' scoring assumes at most 10 levels per factor; the 199-sized arrays likewise bound
        ' factors and members.
        Dim Lin(10) As Integer
        Dim SichList(199) As Boolean
        Dim SListImG As Boolean
        Dim STitelT As String
        Dim ForceExist As Boolean
        Dim Zws As Single
        Dim MaxProgress As Long
        Dim gg As Single
        Dim STitel() As String
        Dim Ausgabe As String
        Dim SList_i(199) As Integer
        Dim SListImG_i(,) As Boolean
        ' A forced level gets +IMax_ and every other level of that factor gets -IMax_ from each
        ' source cell.
        Dim IMax_ As Integer = 10000

        For Zaehlerdesfaktor = 1 To DesZahl
            For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                For Zaehleren = 1 To DesZahl
                    For Zaehlerens = 1 To ZusZahl(Zaehleren)
                        CIM(Zaehlerdesfaktor, Zaehlerzusfaktor, Zaehleren, Zaehlerens) = 0
                    Next Zaehlerens
                Next Zaehleren
            Next Zaehlerzusfaktor
        Next Zaehlerdesfaktor

        CIMDateiName = "Neu"

        ForceExist = False

        ' ZWahl(i) > 0 names a required level for factor i, and 0 leaves it free; ForceExist
        ' records whether any factor is restricted.
        For Zaehlerdesfaktor = 1 To DesZahl
            If ZWahl(Zaehlerdesfaktor) > 0 Then
                ForceExist = True
            End If
        Next Zaehlerdesfaktor

        ' With ForceFlag the restriction is written into CIE for every member and source cell. CIE
        ' is not local, so the overwrite persists after this sub. With 3 factors the required
        ' level sums to 30000 and any other level to -30000, so a candidate holding another level
        ' has a negative chosen sum.
        If ForceExist And ForceFlag Then
            For Zaehlerdesfaktor = 1 To DesZahl
                If ZWahl(Zaehlerdesfaktor) > 0 Then
                    For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                        For Zaehleren = 1 To DesZahl
                            For Zaehlerens = 1 To ZusZahl(Zaehleren)
                                For ZusFakT = 1 To EnsZahl
                                    If Zaehlerzusfaktor = ZWahl(Zaehlerdesfaktor) Then
                                        CIE(ZusFakT, Zaehleren, Zaehlerens, Zaehlerdesfaktor, Zaehlerzusfaktor) = IMax_
                                        Else
                                        CIE(ZusFakT, Zaehleren, Zaehlerens, Zaehlerdesfaktor, Zaehlerzusfaktor) = -IMax_
                                    End If
                                Next ZusFakT
                            Next Zaehlerens
                        Next Zaehleren
                    Next Zaehlerzusfaktor
                End If
            Next Zaehlerdesfaktor
        End If

        frmProgress.Show()

        Zws = 0

        ' Zws is the natural log of the product of all level counts, summed so that the size check
        ' itself cannot overflow; for example, 10 factors with 4 levels give about 13.86.
        For Zaehlerdesfaktor = 1 To DesZahl
            Zws = Zws + Math.Log(CSng([ZusZahl](Zaehlerdesfaktor)))
        Next Zaehlerdesfaktor

        ' Only full enumeration is limited this way: above 43.668 the progress form closes,
        ' X_Overflow is shown, and nothing else runs.
        If Solver And Zws > 43.668 Then
            frmProgress.Close()
            MsgBox(X_Overflow)
        Else

            ' Schrittzahl is the number of candidates visited: the product of the level counts,
            ' e.g. (2,3,4) gives 24, or N_MonteCarlo draws.
            If Solver Then
                Schrittzahl = 1
                For Zaehlerdesfaktor = 1 To DesZahl
                    Schrittzahl = Schrittzahl * [ZusZahl](Zaehlerdesfaktor)
                Next
            Else
                Schrittzahl = N_MonteCarlo
            End If

            ' gg turns a step number into a percentage for the progress bar: with 400 steps, gg =
            ' 0.25, so step 4 shows 1 and the last step shows 100.
            gg = 100 / Schrittzahl

            ' Storage is capped at 10000 kept candidates, or at Schrittzahl when that is smaller,
            ' since no more can be kept than are visited.
            If Schrittzahl > 10000 Then
                MaxProgress = 10000
            Else
                MaxProgress = Schrittzahl
            End If

            ReDim STitel(MaxProgress)
            ReDim IK(MaxProgress)
            ReDim E(MaxProgress)
            ReDim SListImG_i(MaxProgress, EnsZahl)

            For Zaehlerdesfaktor = 1 To MaxProgress
                For Zaehlerzusfaktor = 1 To EnsZahl
                    SListImG_i(Zaehlerdesfaktor, Zaehlerzusfaktor) = False
                Next Zaehlerzusfaktor
            Next Zaehlerdesfaktor

            'Outputschleife
            SznZahl = 0
            'Startwerte
            For Zaehlerzusfaktor = 1 To DesZahl
                ' Enumeration runs like an odometer over Solist: all levels start at 1, and factor
                ' 1 starts at 0, so the first increment yields (1,1,...,1).
                Solist(Zaehlerzusfaktor) = 1
            Next Zaehlerzusfaktor
            Solist(1) = 0
            For Zaehlerdesfaktor = 1 To Schrittzahl
                frmProgress.pgbAuswertung.Value = Int(gg * Zaehlerdesfaktor)
                If Solver Then
                    ' A level past its count wraps to 1 and carries into the next factor, and the
                    ' last factor never wraps. For example, levels (2,3) run (1,1), (2,1), (1,2),
                    ' (2,2), (1,3), (2,3).
                    Solist(1) = Solist(1) + 1
                    For Zaehlerzusfaktor = 1 To DesZahl - 1
                        If Solist(Zaehlerzusfaktor) > [ZusZahl](Zaehlerzusfaktor) Then
                            Solist(Zaehlerzusfaktor) = 1
                            Solist(Zaehlerzusfaktor + 1) = Solist(Zaehlerzusfaktor + 1) + 1
                        End If
                    Next
                Else
                    For Zaehlerzusfaktor = 1 To DesZahl
                        ' Rnd lies in [0,1), so this gives a level from 1 to ZusZahl. Draws can
                        ' repeat, and the duplicate check below drops the repeats.
                        Solist(Zaehlerzusfaktor) = Int([ZusZahl](Zaehlerzusfaktor) * Rnd() + 1)
                    Next Zaehlerzusfaktor
                End If
                ' For each member, Lin(level) sums, over every factor j including the checked one,
                ' the CIE entry from j's chosen level to that level. A negative sum at the chosen
                ' level marks the member inconsistent. IKEns keeps the largest amount by which any
                ' level's sum exceeds the chosen one over all factors; it starts at 0, so it is
                ' never negative.
                For ZusFakT = 1 To EnsZahl
                    IKEns(ZusFakT) = 0
                    SichList(ZusFakT) = True
                    For Zaehlerzusfaktor = 1 To DesZahl
                        For Zaehlerens = 1 To ZusZahl(Zaehlerzusfaktor)
                            Lin(Zaehlerens) = 0
                            For Zaehleren = 1 To DesZahl
                                Lin(Zaehlerens) = Lin(Zaehlerens) + CIE(ZusFakT, Zaehleren, Solist(Zaehleren), Zaehlerzusfaktor, Zaehlerens)
                            Next Zaehleren
                        Next Zaehlerens
                        If Lin(Solist(Zaehlerzusfaktor)) < 0 Then SichList(ZusFakT) = False
                        For Zaehlerens = 1 To [ZusZahl](Zaehlerzusfaktor)
                            ' For example, sums (3, -1, 5) with level 1 chosen give differences 0,
                            ' -4 and 2, which lifts IKEns to at least 2.
                            If Lin(Zaehlerens) - Lin(Solist(Zaehlerzusfaktor)) > IKEns(ZusFakT) Then
                                IKEns(ZusFakT) = Lin(Zaehlerens) - Lin(Solist(Zaehlerzusfaktor))
                            End If
                        Next
                    Next
                Next

                ' IED counts accepting members: under KonFlag those without a negative chosen sum,
                ' otherwise those with IKEns at most Imax. SList_i is reset to member numbers for
                ' the sort below.
                IED = 0
                For ZusFakT = 1 To EnsZahl
                    If KonFlag Then
                        If SichList(ZusFakT) Then IED = IED + 1
                    End If
                    If Not KonFlag Then
                        If IKEns(ZusFakT) <= Imax Then IED = IED + 1
                    End If
                    SList_i(ZusFakT) = ZusFakT
                Next

                'ggf. Einschränkung nur eine Sz. des Experten
                If ForceExist And Not ForceFlag Then
                    ' Without ForceFlag the restriction acts as a filter instead: any required
                    ' factor held at another level rejects the candidate whatever the members
                    ' said.
                    For Zaehlerzusfaktor = 1 To DesZahl
                        If ZWahl(Zaehlerzusfaktor) > 0 And ZWahl(Zaehlerzusfaktor) <> Solist(Zaehlerzusfaktor) Then
                            IED = 0
                        End If
                    Next
                End If

                'Ist Szenario wünschenswert ?
                If IED >= Nmin And Not Solver Then
                    ' Str puts a space before each level, so levels (2,1,3) give " 2 1 3". In
                    ' random mode a title equal to one already stored is dropped.
                    Ausgabe = ""
                    For Zaehlerzusfaktor = 1 To DesZahl
                        Ausgabe = Ausgabe & Str(Solist(Zaehlerzusfaktor))
                    Next
                    For Zaehlerzusfaktor = 1 To SznZahl
                        If (Ausgabe = STitel(Zaehlerzusfaktor)) Then IED = 0
                    Next
                End If
                If IED >= Nmin Then
                    ' Once 10000 entries are stored the counter stops, and each further accepted
                    ' candidate overwrites entry 10000.
                    If SznZahl < 10000 Then SznZahl = SznZahl + 1
                    ' The flags are written before IKEns is sorted, so column ZusFakT still means
                    ' member ZusFakT.
                    For ZusFakT = 1 To EnsZahl
                        SListImG_i(SznZahl, ZusFakT) = False
                        If KonFlag Then
                            If SichList(ZusFakT) Then SListImG_i(SznZahl, ZusFakT) = True
                        End If
                        If Not KonFlag Then
                            If IKEns(ZusFakT) <= Imax Then SListImG_i(SznZahl, ZusFakT) = True
                        End If
                    Next ZusFakT

                    'Liste; Sortieren
                    If EnsZahl > 1 Then
                        ' A bubble sort orders IKEns ascending and swaps SList_i alongside, so
                        ' each value keeps its member number.
                        Szn = True
                        Do While Szn
                            Szn = False
                            For ZusFakT = 1 To EnsZahl - 1
                                If IKEns(ZusFakT) > IKEns(ZusFakT + 1) Then
                                    Szn = True
                                    DifT = IKEns(ZusFakT)
                                    IKEns(ZusFakT) = IKEns(ZusFakT + 1)
                                    IKEns(ZusFakT + 1) = DifT
                                    DifT = SList_i(ZusFakT)
                                    SList_i(ZusFakT) = SList_i(ZusFakT + 1)
                                    SList_i(ZusFakT + 1) = DifT
                                End If
                            Next
                        Loop
                    End If

                    ' IKEns(Nmin) is the worst among the Nmin most favourable members, and E is
                    ' that member. For example, IKEns (4,0,2) with Nmin = 2 sorts to (0,2,4) with
                    ' members (2,3,1), giving IK = 2 and E = 3.
                    IK(SznZahl) = IKEns(Nmin)
                    E(SznZahl) = SList_i(Nmin)
                    STitel(SznZahl) = ""
                    For Zaehlerzusfaktor = 1 To DesZahl
                        STitel(SznZahl) = STitel(SznZahl) & Str(Solist(Zaehlerzusfaktor))
                    Next
                End If

            Next Zaehlerdesfaktor

            If SznZahl = 0 Then
                MsgBox(X_EnsLoes1)
                frmProgress.Close()
            Else
                'Liste; Sortieren
                If SznZahl > 1 Then
                    ' Kept candidates are sorted by IK ascending, and E, the title and the whole
                    ' flag row move with it so every row stays aligned.
                    Szn = True
                    Do While Szn
                        Szn = False
                        For Zaehlerdesfaktor = 1 To SznZahl - 1
                            If IK(Zaehlerdesfaktor) > IK(Zaehlerdesfaktor + 1) Then
                                Szn = True
                                DifT = IK(Zaehlerdesfaktor)
                                IK(Zaehlerdesfaktor) = IK(Zaehlerdesfaktor + 1)
                                IK(Zaehlerdesfaktor + 1) = DifT
                                DifT = E(Zaehlerdesfaktor)
                                E(Zaehlerdesfaktor) = E(Zaehlerdesfaktor + 1)
                                E(Zaehlerdesfaktor + 1) = DifT
                                STitelT = STitel(Zaehlerdesfaktor)
                                STitel(Zaehlerdesfaktor) = STitel(Zaehlerdesfaktor + 1)
                                STitel(Zaehlerdesfaktor + 1) = STitelT
                                For ZusFakT = 1 To EnsZahl
                                    SListImG = SListImG_i(Zaehlerdesfaktor, ZusFakT)
                                    SListImG_i(Zaehlerdesfaktor, ZusFakT) = SListImG_i(Zaehlerdesfaktor + 1, ZusFakT)
                                    SListImG_i(Zaehlerdesfaktor + 1, ZusFakT) = SListImG
                                Next
                            End If
                        Next
                    Loop
                End If

                ReDim SznList(SznZahl)
                ReDim SznTitel(SznZahl + 1)
                For Zaehlerdesfaktor = 1 To SznZahl
                    SznList(Zaehlerdesfaktor) = STitel(Zaehlerdesfaktor)
                Next

                ReDim gList(SznZahl)
                For Zaehlerdesfaktor = 1 To SznZahl
                    gList(Zaehlerdesfaktor) = 0
                Next

                ' gList(i) is the number of members accepting combination i; Statistik uses it as
                ' a weight under GewFlag.
                For Zaehlerdesfaktor = 1 To SznZahl
                    Summe = 0
                    For ZusFakT = 1 To EnsZahl
                        If SListImG_i(Zaehlerdesfaktor, ZusFakT) Then Summe = Summe + 1
                    Next
                    gList(Zaehlerdesfaktor) = Summe
                Next

                frmProgress.Close()

                frmSAusgabe.Show()
                frmSAusgabe.Text = X_frmWAusgabe
                Ausgabe = X_EnsLoes2 & vbCrLf
                For Zaehlerdesfaktor = 1 To EnsZahl
                    Ausgabe = Ausgabe & Format(Zaehlerdesfaktor, "000") & "  " & EnsName(Zaehlerdesfaktor) & vbCrLf
                Next
                Ausgabe = Ausgabe & vbCrLf

                If ForceExist Then
                    If ForceFlag Then
                        Ausgabe = Ausgabe & X_frmSAusgabe_Proto6
                    Else
                        Ausgabe = Ausgabe & X_frmSAusgabe_Proto6a & vbCrLf
                    End If

                    For Zaehlerdesfaktor = 1 To DesZahl
                        Ausgabe = Ausgabe & Str(ZWahl(Zaehlerdesfaktor))
                    Next Zaehlerdesfaktor
                    Ausgabe = Ausgabe & vbCrLf

                    Ausgabe = Ausgabe & vbCrLf
                End If

                ' This note appears when the cap was reached, including when exactly 10000 were
                ' kept.
                If SznZahl = 10000 Then
                    Ausgabe = Ausgabe & X_EnsLoes3 & vbCrLf
                    Ausgabe = Ausgabe & vbCrLf
                End If

                Ausgabe = Ausgabe & X_EnsLoes4 & Str(Nmin) & X_EnsLoes5 & vbCrLf

                If Not KonFlag And Imax = 0 Then
                    Ausgabe = Ausgabe & X_frmSAusgabe_Proto2 & vbCrLf
                End If
                If KonFlag Then
                    Ausgabe = Ausgabe & X_frmSAusgabe_Proto3 & vbCrLf
                End If
                If Not KonFlag And Imax > 0 Then
                    Ausgabe = Ausgabe & X_frmSAusgabe_Proto4 & Str(Imax) & vbCrLf
                End If
                If Not Solver Then Ausgabe = Ausgabe & X_frmSAusgabe_Proto15 & " " & Format(N_MonteCarlo, "") & vbCrLf
                Ausgabe = Ausgabe & vbCrLf

                Ausgabe = Ausgabe & X_EnsLoes6 & vbCrLf
                Ausgabe = Ausgabe & vbCrLf

                For Zaehlerdesfaktor = 1 To SznZahl
                    ' Each row gives the rank, the title, the member E, its IK, the acceptance
                    ' count, and then every accepting member.
                    Ausgabe = Ausgabe & Format(Zaehlerdesfaktor, "0000") & "  " & STitel(Zaehlerdesfaktor) & "  " & Format(E(Zaehlerdesfaktor), "00") & "  " & Format(IK(Zaehlerdesfaktor), "##0.0") & "  " & Format(gList(Zaehlerdesfaktor), "0000") & " "
                    For Zaehlerzusfaktor = 1 To EnsZahl
                        If SListImG_i(Zaehlerdesfaktor, Zaehlerzusfaktor) Then
                            Ausgabe = Ausgabe & Str(Zaehlerzusfaktor)
                        End If
                    Next
                    Ausgabe = Ausgabe & vbCrLf
                Next Zaehlerdesfaktor
                frmSAusgabe.txtAusgabe.Text = Ausgabe
                frmSAusgabe.Text = X_frmSAusgabe

            End If
        End If

    End Sub

    'Berechnung der Sozialen Statistik
    Public Sub Statistik()

        ' Each kept combination adds 1, or its gList count under GewFlag, to the cell of the level
        ' it holds for each factor. The cells are then turned into percentages of the total weight
        ' and either printed as a table or passed to the chart form.
        Dim Zaehlerdesfaktor As Integer
        Dim Zaehlerzusfaktor As Integer
        Dim Faktor As Integer
        Dim LaengeK As Integer
        Dim Zaehlerzaehler As Integer
        Dim Erg(,) As Single
        Dim Faktor2 As Integer
        Dim Faktor3 As Single
        ReDim Erg(DesZahl, ZusZahlM)
        For Zaehlerdesfaktor = 1 To DesZahl
            For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                Erg(Zaehlerdesfaktor, Zaehlerzusfaktor) = 0
            Next Zaehlerzusfaktor
        Next Zaehlerdesfaktor

        For Zaehlerdesfaktor = 1 To DesZahl
            For Faktor = 1 To SznZahl
                ' The level of factor i is the single character at position 2*i of the title,
                ' matching the " n" layout that Str gives single-digit levels.
                Faktor2 = Val(Mid(SznList(Faktor), 2 * Zaehlerdesfaktor, 1))
                If GewFlag Then
                    Faktor3 = gList(Faktor)
                Else
                    Faktor3 = 1
                End If
                Erg(Zaehlerdesfaktor, Faktor2) = Erg(Zaehlerdesfaktor, Faktor2) + Faktor3
            Next Faktor
        Next Zaehlerdesfaktor

        ' Faktor3 is the total weight. For example, three combinations at levels 1, 1, 2 give
        ' 66.7% and 33.3% unweighted, and 80% and 20% with weights 5, 3, 2.
        Faktor3 = SznZahl
        If GewFlag Then
            Faktor3 = 0
            For Zaehlerdesfaktor = 1 To SznZahl
                Faktor3 = Faktor3 + gList(Zaehlerdesfaktor)
            Next
        End If

        'Absolut Wahr?
        If AbsFlag Then
            ' Under AbsFlag the baseline is cleared, so YWert holds plain percentages. Otherwise
            ' whatever ZWert holds, such as values kept by an earlier AbsFlag run, is subtracted.
            Faktor2 = 0
            For Zaehlerdesfaktor = 1 To DesZahl
                For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                    Faktor2 = Faktor2 + 1
                    ZWert(Faktor2) = 0
                Next Zaehlerzusfaktor
                If Zaehlerdesfaktor < DesZahl Then
                    Faktor2 = Faktor2 + 1
                    ZWert(Faktor2) = 0
                End If
            Next Zaehlerdesfaktor
        End If

        ' YWert is flat: the levels of one factor, then a zero gap slot, then the next factor,
        ' with no gap after the last. For example, level counts (2,3) use slots 1-2 and 4-6, so
        ' YWert(0) = 6.
        Faktor2 = 0
        For Zaehlerdesfaktor = 1 To DesZahl
            For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                Faktor2 = Faktor2 + 1
                YWert(Faktor2) = 100 * Erg(Zaehlerdesfaktor, Zaehlerzusfaktor) / Faktor3 - ZWert(Faktor2)
            Next Zaehlerzusfaktor
            If Zaehlerdesfaktor < DesZahl Then
                Faktor2 = Faktor2 + 1
                YWert(Faktor2) = 0
            End If
        Next Zaehlerdesfaktor
        YWert(0) = Faktor2

        If Not GrafFlag Then
            LaengeK = 0
            For Zaehlerdesfaktor = 1 To DesZahl
                If OptAus1 Then
                    If Len(DesNameK(Zaehlerdesfaktor)) > LaengeK Then LaengeK = Len(DesNameK(Zaehlerdesfaktor))
                Else
                    If Len(DesName(Zaehlerdesfaktor)) > LaengeK Then LaengeK = Len(DesName(Zaehlerdesfaktor))
                End If
            Next
            With frmSAusgabe.txtAusgabe
                .Text = .Text & vbCrLf
                .Text = .Text & X_Zusstat3
                If GewFlag Then
                    .Text = .Text & X_Zusstat1
                Else
                    .Text = .Text & X_Zusstat2
                End If
                .Text = .Text & vbCrLf
                .Text = .Text & vbCrLf
                For Zaehlerdesfaktor = 1 To DesZahl
                    If OptAus1 Then
                        If Len(DesNameK(Zaehlerdesfaktor)) > LaengeK Then LaengeK = Len(DesNameK(Zaehlerdesfaktor))
                    Else
                        If Len(DesName(Zaehlerdesfaktor)) > LaengeK Then LaengeK = Len(DesName(Zaehlerdesfaktor))
                    End If
                Next
                ' Each level column is 8 characters wide, three spaces plus a value like "066.7",
                ' so the rule line has length LaengeK + 8 * ZusZahlM + 3.
                .Text = .Text & "-".PadRight(LaengeK + 8 * ZusZahlM + 3, "-"c) & vbCrLf
                Faktor2 = 0
                For Zaehlerdesfaktor = 1 To DesZahl
                    .Text = .Text & " ".PadRight(LaengeK + 4)
                    For Zaehlerzaehler = 1 To ZusZahlM
                        .Text = .Text & Mid$(ZusNameK(Zaehlerdesfaktor, Zaehlerzaehler), 1, 5).PadRight(5) & "   "
                    Next Zaehlerzaehler
                    .Text = .Text & vbCrLf
                    If OptAus1 Then
                        .Text = .Text & DesNameK(Zaehlerdesfaktor).PadRight(LaengeK) & ":"
                    Else
                        .Text = .Text & DesName(Zaehlerdesfaktor).PadRight(LaengeK) & ":"
                    End If
                    ' Faktor2 walks the same flat layout as YWert, so it must skip the gap slot
                    ' after each factor except the last.
                    For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                        Faktor2 = Faktor2 + 1
                        .Text = .Text & "   " & Format((YWert(Faktor2)), "000.0")
                    Next Zaehlerzusfaktor
                    If Zaehlerdesfaktor < DesZahl Then
                        Faktor2 = Faktor2 + 1
                    End If
                    .Text = .Text & " %" & vbCrLf

                    .Text = .Text & "-".PadRight(LaengeK + 8 * ZusZahlM + 3, "-"c) & vbCrLf

                Next Zaehlerdesfaktor
            End With
        End If

        If GrafFlag Then

            frm = frmGrafik
            Offset = 0
            GraphType = 1
            frm.Show()


        End If

        ' The current percentages become the new ZWert baseline, with zeros in the gap slots.
        If AbsFlag Then
            Faktor2 = 0
            For Zaehlerdesfaktor = 1 To DesZahl
                For Zaehlerzusfaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                    Faktor2 = Faktor2 + 1
                    ZWert(Faktor2) = YWert(Faktor2)
                Next Zaehlerzusfaktor
                If Zaehlerdesfaktor < DesZahl Then
                    Faktor2 = Faktor2 + 1
                    ZWert(Faktor2) = 0
                End If
            Next Zaehlerdesfaktor
        End If
    End Sub
    ''' <summary>
    ''' For every pair of levels from two different factors, a phi coefficient is computed over the
    ''' kept combinations and stored, as a truncated percent, symmetrically in ErgDat. Pairs within
    ''' one factor get 0, and every AFlag cell is set. GenCI(False) then runs, and frmEdit opens
    ''' read-only with the print button visible.
    ''' </summary>
    Public Sub KorrAna()
'Korrelationsanalyse
        Dim ModF, AhnF, ModAhnF As Single
        Dim AhnFM1 As Single
        Dim Kor As Single
        Dim KorZ As Single
        Dim Vor As Integer
        Dim VorZ As Integer
        Dim Zaehlerdesfaktor As Long
        Dim ZaehlerdesfaktorZ As Long
        Dim ZaehlerAhnFaktor As Long
        Dim ZaehlerAhnFaktorZ As Long
        Dim ZaehlerSzenario As Long
        ' ErgDat is reallocated before the size check, so with fewer than two combinations it
        ' stays all zero and no form opens.
        ReDim ErgDat(DesZahl, ZusZahlM, DesZahl, ZusZahlM)
        If SznZahl < 2 Then
        Else
            For Zaehlerdesfaktor = 1 To DesZahl - 1
                For ZaehlerdesfaktorZ = Zaehlerdesfaktor + 1 To DesZahl
                    For ZaehlerAhnFaktor = 1 To [ZusZahl](Zaehlerdesfaktor)
                        For ZaehlerAhnFaktorZ = 1 To [ZusZahl](ZaehlerdesfaktorZ)
                            AhnF = 0
                            ModF = 0
                            ModAhnF = 0
                            AhnFM1 = 0
                            ' The four counters form a 2x2 table: AhnF counts neither level, ModF
                            ' only the first, ModAhnF only the second, and AhnFM1 both.
                            For ZaehlerSzenario = 1 To SznZahl
                                Vor = Val(Mid$(SznList(ZaehlerSzenario), 2 * Zaehlerdesfaktor, 1))
                                VorZ = Val(Mid$(SznList(ZaehlerSzenario), 2 * ZaehlerdesfaktorZ, 1))
                                If (Vor <> ZaehlerAhnFaktor) And (VorZ <> ZaehlerAhnFaktorZ) Then AhnF += 1
                                If (Vor = ZaehlerAhnFaktor) And (VorZ <> ZaehlerAhnFaktorZ) Then ModF += 1
                                If (Vor <> ZaehlerAhnFaktor) And (VorZ = ZaehlerAhnFaktorZ) Then ModAhnF += 1
                                If (Vor = ZaehlerAhnFaktor) And (VorZ = ZaehlerAhnFaktorZ) Then AhnFM1 += 1
                            Next ZaehlerSzenario
                            ' KorZ is the product of the table's margins and is 0 when either
                            ' level is in all or none of the combinations; Kor is then 0. For
                            ' example, 2 combinations with both levels and 2 with neither give
                            ' KorZ = 16 and (4 - 0) / 4 = 1.
                            KorZ = (AhnF + ModF) * (ModAhnF + AhnFM1) * (AhnF + ModAhnF) * (ModF + AhnFM1)
                            If KorZ > 0 Then
                                Kor = (AhnF * AhnFM1 - ModF * ModAhnF) / Math.Sqrt(KorZ)
                            Else : Kor = 0
                            End If

                            ' Fix truncates toward zero, so 0.456 becomes 45 and -0.456 becomes
                            ' -45.
                            ErgDat(Zaehlerdesfaktor, ZaehlerAhnFaktor, ZaehlerdesfaktorZ, ZaehlerAhnFaktorZ) = Fix(100 * Kor)
                            ErgDat(ZaehlerdesfaktorZ, ZaehlerAhnFaktorZ, Zaehlerdesfaktor, ZaehlerAhnFaktor) = Fix(100 * Kor)
                        Next ZaehlerAhnFaktorZ
                    Next ZaehlerAhnFaktor
                Next ZaehlerdesfaktorZ
            Next Zaehlerdesfaktor
            For Zaehlerdesfaktor = 1 To DesZahl
                For ZaehlerAhnFaktor = 1 To [ZusZahl](Zaehlerdesfaktor)
                    For ZaehlerAhnFaktorZ = 1 To [ZusZahl](Zaehlerdesfaktor)
                        ErgDat(Zaehlerdesfaktor, ZaehlerAhnFaktor, Zaehlerdesfaktor, ZaehlerAhnFaktorZ) = 0
                    Next ZaehlerAhnFaktorZ
                Next ZaehlerAhnFaktor
            Next Zaehlerdesfaktor
            For Zaehlerdesfaktor = 1 To DesZahl
                For ZaehlerAhnFaktor = 1 To ZusZahl(Zaehlerdesfaktor)
                    AFlag(Zaehlerdesfaktor, ZaehlerAhnFaktor) = True
                Next
            Next
            frmProgress.Close()
            Call GenCI(False)
            frmEdit.Show()
            frmEdit.Text = frmMain.mnuKorrelationen.Text & " [%]"
            frmEdit.cmdAuf.Visible = False
            frmEdit.cmdAb.Visible = False
            frmEdit.cmdEnde.Visible = False
            frmEdit.cmdDruck.Visible = True
            frmEdit.grdEdit.ReadOnly = True     'Neu
        End If
    End Sub

End Module
