' Builds an HTML commentary on the currently selected scenario and shows it in frmKomment. It
' reads module-level state: DesZahl, ZusZahl, the chosen variants in Wahl, the four-index array
' CIM, names, texts in Texte, and ZWahl together with ForceFlag. It first computes one consistency
' value per descriptor, then appends to one string, in order, the summary, Tab. 1, a discussion of
' each descriptor, the Tab. 2 ranking and a conclusion. Before each TabDiag(0) call it fills
' G_Diag, P_Diag, B_Diag and Z_Diag, then appends T_Diag. The finished string is assigned to the
' browser control only at the very end.
Partial Module Auswertung

    Sub Kommentar_dt()

        ' These are all Integer in VB.NET; k and l are reused as counters, sums and loop indices,
        ' so check what they hold at each point before reading them.
        Dim i, j, k, l, m As Integer
        ' hi is filled in step with Rang: hi(n) is the best-scoring alternative variant of the
        ' n-th inconsistent descriptor.
        Dim hi(199) As Integer
        Dim hb As Boolean
        Dim ImpP_Flag As Boolean
        Dim spFlag As Boolean
        Dim hStr As String
        Dim ImpA As Integer
        Dim ImpK As Integer
        Dim ImpAlt As Integer
        Dim AbbNr As Integer
        Dim MinImp As Integer
        Dim Zaehler As Integer
        Dim FFlag As Boolean

        ' The arrays run from 0 to 199 and the code uses indices 1..DesZahl, so DesZahl must not
        ' exceed 199.
        Dim Impact(199) As Integer
        Dim MaxImp As Integer
        ' MaxVar(j) is the alternative variant of descriptor j with the highest impact balance. It
        ' stays 0 when the descriptor has no alternative.
        Dim MaxVar(199) As Integer
        ' Rang lists the inconsistent descriptors in ascending descriptor order; Zaehler gives its
        ' length.
        Dim Rang(199) As Integer
        ' Folge starts as the identity order and is later permuted in parallel with Impact by the
        ' sort.
        Dim Folge(199) As Integer

        ' UseEQ(i) is True when no entry of CIM points at any variant of descriptor i.
        Dim UseEQ(199) As Boolean

        Dim NoteTxt As String

        frmKomment.Text = X_frmSchritt_Komm

        FFlag = False
        spFlag = False

        NoteTxt = "<html><table><tr><td bgcolor='#408080'><font face='Arial' size='+1'><center><b>ScenarioWizard</b></center></font></td></tr><tr><td><br><br>"
        NoteTxt = NoteTxt & "<center><b><font size='+1'>Szenario-Kommentierung</font></center></b><br><br>"

        ' Texte(0, 0) holds the general project text; it is printed only when it is non-empty.
        If Texte(0, 0) <> "" Then
            NoteTxt = NoteTxt & "<b>" & X_PInfo & "</b><br>"
            NoteTxt = NoteTxt & Texte(0, 0) & "<br><br>"
        End If

        ImpP_Flag = False

        ' The descriptor section is written only if at least one Texte(i, 0) is filled. Once
        ' written, every descriptor is listed, and any empty text gets a placeholder.
        For i = 1 To DesZahl
            If Texte(i, 0) <> "" Then ImpP_Flag = True
        Next i


        If ImpP_Flag Then

            NoteTxt = NoteTxt & "<b>Themenfeld</b><br><br>Das Themenfeld der Szenario-Analyse wird durch folgende " & _
            "Deskriptoren beschrieben:<br><br>"


            For i = 1 To DesZahl
                If Texte(i, 0) = "" Then
                    hStr = " - keine Erläuterung vorhanden - "
                Else
                    hStr = Texte(i, 0)
                End If
                NoteTxt = NoteTxt & "<i>Deskriptor '" & DesName(i) & "': </i>" & hStr & "<br><br>"
            Next i

            NoteTxt = NoteTxt & "<br><b>Szenario-Übersicht</b><br><br>"

        End If


        ' The loop computes each descriptor's consistency value. It compares the chosen variant's
        ' impact balance with the balance of its best alternative.
        For j = 1 To DesZahl

            ' ImpK is the balance of the chosen variant of j: the sum of CIM(k, Wahl(k), j,
            ' Wahl(j)) over all source descriptors k at their chosen variants. This includes k =
            ' j.
            ImpK = 0
            For k = 1 To DesZahl
                ImpK = ImpK + CIM(k, Wahl(k), j, Wahl(j))
            Next k

            ' -30000 is the starting point for the maximum search, so the first alternative always
            ' replaces it.
            MaxImp = -30000

            ' With a single variant this loop never updates anything. Impact(j) then keeps its
            ' initial 0, so such descriptors never count as inconsistent.
            For l = 1 To ZusZahl(j)

                If l <> Wahl(j) Then
                    ImpA = 0
                    For k = 1 To DesZahl
                        ImpA = ImpA + CIM(k, Wahl(k), j, l)
                    Next k
                    ' The strict > keeps the first alternative when two alternatives tie for the
                    ' best balance.
                    If ImpA > MaxImp Then
                        MaxImp = ImpA
                        MaxVar(j) = l
                        ' Example: if the chosen balance is 3 and the alternatives score 1 and 5,
                        ' then Impact(j) = 3 - 5 = -2, which marks j as inconsistent. A value of 0
                        ' means the best alternative merely ties.
                        Impact(j) = ImpK - ImpA
                    End If
                End If

            Next l

        Next j


        Zaehler = 0

        For i = 1 To DesZahl
            ' A descriptor is counted as inconsistent only if it has a negative value, is not
            ' forced (either ZWahl is 0 or forcing is switched off), and has more than one
            ' variant.
            If (Impact(i) < 0) And ((ZWahl(i) = 0) Or (Not ForceFlag)) And (ZusZahl(i) > 1) Then
                Zaehler = Zaehler + 1
                Rang(Zaehler) = i
                hi(Zaehler) = MaxVar(i)
            End If
        Next i

        ' UseEQ(i) scans every source descriptor j, each of its variants k, and each variant l of
        ' i. Any non-zero CIM entry clears the flag.
        For i = 1 To DesZahl

            hb = True

            For j = 1 To DesZahl
                For k = 1 To ZusZahl(j)
                    For l = 1 To ZusZahl(i)
                        If CIM(j, k, i, l) <> 0 Then
                            hb = False
                        End If
                    Next l
                Next k
            Next j

            UseEQ(i) = hb

        Next i

        ' hb is reused here. It now means that at least one descriptor is free of influences,
        ' which the Tab. 2 heading mentions later.
        hb = False
        For i = 1 To DesZahl
            If UseEQ(i) Then hb = True
        Next i


        NoteTxt = NoteTxt & "Das in Tab. 1 beschriebene Szenario "

        If Zaehler = 0 Then

            NoteTxt = NoteTxt & "ist perfekt konsistent, d.h. die Bestandteile " & _
            "des Szenarios bilden ein Geflecht sich gegenseitig stützender Annahmen."


        ElseIf Zaehler = 1 Then

            NoteTxt = NoteTxt & "ist in Deskriptor '" & DesName(Rang(1)) & "' inkonsistent (rot markiert). "

        ElseIf Zaehler > 1 Then

            NoteTxt = NoteTxt & "ist in den Deskriptoren "

            ' Names are joined as 'A', 'B' und 'C'. With Zaehler = 3, i = 1 adds ", ", i = 2 adds
            ' " und ", and i = 3 adds nothing.
            For i = 1 To Zaehler

                NoteTxt = NoteTxt & "'" & DesName(Rang(i)) & "'"
                If i < Zaehler - 1 Then NoteTxt = NoteTxt & ", "
                If i = Zaehler - 1 Then NoteTxt = NoteTxt & " und "

            Next i

            NoteTxt = NoteTxt & " inkonsistent (rot markiert)."

        End If


        NoteTxt = NoteTxt & "<p style='page-break-inside:avoid'>"

        NoteTxt = NoteTxt & "<br><br><b>Tab. 1:</b> Die Elemente des Szenarios<br><br>" & _
        "<table border=1 cellpadding=4> "

        ' The checks run in a fixed order of precedence. A single-variant descriptor is yellow
        ' even if it is forced, and a forced descriptor is green even when its value is negative.
        ' Red applies only to the rest with Impact < 0.
        For i = 1 To DesZahl

            If ZusZahl(i) = 1 Then

                ' spFlag records that at least one descriptor has a single variant. It is read at
                ' 205, before its next reuse at 241.
                spFlag = True
                NoteTxt = NoteTxt & "<tr><td bgcolor='#DDDDDD'>" & DesName(i) & ":" & _
                "</td><td bgcolor='#FFFFD0'>" & ZusName(i, Wahl(i)) & "</td></tr>"

            ElseIf (ZWahl(i) > 0) And ForceFlag Then

                NoteTxt = NoteTxt & "<tr><td bgcolor='#DDDDDD'>" & DesName(i) & ":" & _
                "</td><td bgcolor='#B0E0E0'>" & ZusName(i, Wahl(i)) & "</td></tr>"

                ' FFlag records that at least one forced descriptor was shown. It controls the
                ' note at 203 and the Tab. 2 remark.
                FFlag = True

            ElseIf Impact(i) < 0 Then

                NoteTxt = NoteTxt & "<tr><td bgcolor='#DDDDDD'>" & DesName(i) & ":" & _
                "</td><td bgcolor='#F0C0B0'>" & ZusName(i, Wahl(i)) & "</td></tr>"

            Else

                NoteTxt = NoteTxt & "<tr><td bgcolor='#DDDDDD'>" & DesName(i) & ":" & _
                "</td><td bgcolor='#EEEEEE'>" & ZusName(i, Wahl(i)) & "</td></tr>"

            End If
        Next i

        NoteTxt = NoteTxt & "</table></p><br>"


        'Einzelerörterung

        NoteTxt = NoteTxt & "Es folgt eine Einzelerörterung der Deskriptoren auf Basis der Cross-Impact Urteile"
        If EssayFlag Then NoteTxt = NoteTxt & " und ihrer Erläuterungen"
        NoteTxt = NoteTxt & ". "

        If FFlag Then NoteTxt = NoteTxt & "Szenario-Elemente, die durch Vorgaben erzwungen " & _
        "sind (grün markiert), bleiben dabei unberücksichtigt."
        ' The wording depends on whether the forced-element note was already written, so the two
        ' notes read as one continuous paragraph.
        If spFlag Then
            If FFlag Then
                NoteTxt = NoteTxt & " Auch Deskriptoren, für die keine Varianten formuliert sind" & _
                " (gelb markiert), werden nicht erörtert."
            Else
                NoteTxt = NoteTxt & " Deskriptoren, für die keine Varianten formuliert sind" & _
                " (gelb markiert), bleiben dabei unberücksichtigt."
            End If
        End If
        NoteTxt = NoteTxt & "<br><br>"

        ' AbbNr numbers the diagrams. ImpK is reset here and then counts how many inconsistent
        ' descriptors have been discussed, which makes it an index into Rang and hi.
        AbbNr = 0
        ImpK = 0

        ' Each descriptor takes exactly one of three paths: consistent and discussable,
        ' inconsistent and not forced, or skipped (single variant or forced).
        For i = 1 To DesZahl
            If Impact(i) >= 0 Then

                ' The skip conditions match the ones used for Zaehler, so forced and
                ' single-variant descriptors get no section here.
                If (ZusZahl(i) > 1) And ((ZWahl(i) = 0) Or (Not ForceFlag)) Then

                    NoteTxt = NoteTxt & "<br><b>Deskriptor '" & DesName(i) & "'</b><br><br>"

                    'Erläuterungen zur Festlegung von D(i)

                    ImpP_Flag = False

                    ' The explanation block appears only if some Texte(j, i) is filled for this
                    ' target. Within the block, a source appears only if it has a non-zero entry
                    ' for at least one variant of i, and an empty text gets a placeholder.
                    For j = 1 To DesZahl
                        If Texte(j, i) <> "" Then ImpP_Flag = True
                    Next j

                    If ImpP_Flag Then

                        NoteTxt = NoteTxt & "Für den Deskriptor '" & DesName(i) & "' sind " & _
                        "unter den Bedingungen des Szenarios folgende Überlegungen relevant:<br><br>"

                        For j = 1 To DesZahl

                            spFlag = False
                            For k = 1 To ZusZahl(i)
                                If CIM(j, Wahl(j), i, k) <> 0 Then spFlag = True
                            Next k

                            If Texte(j, i) = "" Then
                                hStr = " - keine Erläuterung vorhanden - "
                            Else
                                hStr = Texte(j, i)
                            End If

                            If spFlag Then NoteTxt = NoteTxt & "<i>Einfluss des Deskriptors '" & _
                            DesName(j) & "': </i>" & hStr & "<br><br>"

                        Next j

                    End If


                    'Argumentativer Überhang

                    If UseEQ(i) Then

                        ' Uninfluenced descriptors get only this sentence: no pro and contra
                        ' lists, no diagram and no comparison with alternatives.
                        NoteTxt = NoteTxt & "Der Deskriptor '" & _
                        DesName(i) & "' unterliegt keinen Einflüssen durch die anderen Deskriptoren. Für " & _
                        "ihn sind daher alle Varianten denkbar und auch die gewählte Variante '" & _
                        ZusName(i, Wahl(i)) & "' kann als konsistent gelten. <br>"

                    Else

                        NoteTxt = NoteTxt & "Für den Deskriptor '" & DesName(i)
                        NoteTxt = NoteTxt & "' ist '" & ZusName(i, Wahl(i))

                        ' The first pass over sources counts the positive influences on the chosen
                        ' variant and stores each one as a diagram entry with source j, sign 1 and
                        ' weight, at slots 1..ImpA.
                        ImpA = 0

                        For j = 1 To DesZahl
                            If CIM(j, Wahl(j), i, Wahl(i)) > 0 Then
                                ImpA = ImpA + 1
                                G_Diag(ImpA) = j
                                P_Diag(ImpA) = 1
                                B_Diag(ImpA) = CIM(j, Wahl(j), i, Wahl(i))
                            End If
                        Next j
                        ' k keeps the number of pro entries, so the contra entries below are
                        ' stored after them at slots k+1 and onward.
                        k = ImpA

                        If ImpA = 0 Then
                            NoteTxt = NoteTxt & "' angenommen. Für diese Variante spricht keines der " & _
                            "anderen Szenario-Elemente. "
                        ElseIf ImpA = 1 Then
                            NoteTxt = NoteTxt & "' angen" & _
                            "ommen. Für diese Variante spricht das folgende Szenario-Element:<br><ul>"
                        Else
                            NoteTxt = NoteTxt & "' angen" & _
                            "ommen. Für diese Variante sprechen folgende Szenario-Elemente:<br><ul>"
                        End If


                        ' The list is opened only when ImpA > 0, and the items are written only
                        ' for positive values, so the <ul> tags stay balanced.
                        For j = 1 To DesZahl

                            l = CIM(j, Wahl(j), i, Wahl(i))
                            If l > 0 Then _
                            NoteTxt = NoteTxt & "<li>" & DesName(j) & ": " & _
                            ZusName(j, Wahl(j)) & " (Gewicht " & Str(l) & ") </li>"

                        Next j

                        If ImpA > 0 Then NoteTxt = NoteTxt & "</ul>"

                        ImpA = 0

                        For j = 1 To DesZahl
                            If CIM(j, Wahl(j), i, Wahl(i)) < 0 Then
                                ImpA = ImpA + 1
                                G_Diag(k + ImpA) = j
                                P_Diag(k + ImpA) = -1
                                B_Diag(k + ImpA) = CIM(j, Wahl(j), i, Wahl(i))
                            End If
                        Next j
                        ' Z_Diag is the total number of pro and contra entries. Slot 0 receives
                        ' the target descriptor (G_Diag) and its balance (B_Diag) before TabDiag
                        ' runs.
                        Z_Diag = k + ImpA

                        G_Diag(0) = i


                        If ImpA = 0 Then
                            NoteTxt = NoteTxt & "Gegen diese Variante spricht k" & _
                            "eines der anderen Szenario-Elemente. "
                        ElseIf ImpA = 1 Then
                            NoteTxt = NoteTxt & "Gegen diese " & _
                            "Variante spricht das folgende Szenario-Element:<br><ul>"
                        Else
                            NoteTxt = NoteTxt & "Gegen diese " & _
                            "Variante sprechen folgende Szenario-Elemente:<br><ul>"
                        End If


                        For j = 1 To DesZahl

                            l = CIM(j, Wahl(j), i, Wahl(i))
                            If l < 0 Then _
                            NoteTxt = NoteTxt & "<li>" & DesName(j) & ": " & _
                            ZusName(j, Wahl(j)) & " (Gewicht " & Str(l) & ")</li>"

                        Next j

                        If ImpA > 0 Then NoteTxt = NoteTxt & "</ul>"


                        ' This recomputes the balance of the chosen variant. The value from the
                        ' first pass was not kept per descriptor.
                        l = 0
                        For j = 1 To DesZahl
                            l = l + CIM(j, Wahl(j), i, Wahl(i))
                        Next j

                        ' VB's Str gives non-negative numbers a leading space, so a positive
                        ' balance of 4 is printed as "+ 4".
                        If l > 0 Then
                            hStr = "+"
                        Else
                            hStr = ""
                        End If

                        NoteTxt = NoteTxt & "Damit ergibt sich für diese Variante eine Impact-Bilanz von " & _
                        hStr & Str(l) & ". "

                        If l > 0 Then NoteTxt = NoteTxt & "Es überwiegen also die Argumente für diese Variante. "

                        ' A diagram is drawn only when there are between 1 and 10 influence
                        ' entries. Only then does the figure counter advance.
                        If (Z_Diag > 0) And (Z_Diag < 11) Then

                            AbbNr = AbbNr + 1
                            B_Diag(0) = l

                            NoteTxt = NoteTxt & "<p style='page-break-inside:avoid'>"

                            TabDiag(0)

                            NoteTxt = NoteTxt & "<br><br><br>" & T_Diag & _
                            "<b>Abb." & Str(AbbNr) & ":</b> Einflüsse auf das Szenario-Element '" & _
                            DesName(i) & ": " & ZusName(i, Wahl(i)) & "'.</p><br><br><br>"

                        End If

                        ' ZusZahl(i) = 2 means there is exactly one alternative, so the sentence
                        ' uses the singular. Otherwise it uses the plural.
                        If ZusZahl(i) = 2 Then NoteTxt = NoteTxt & "Für die alternative Variante fällt " & _
                        "die Bilanz der Pro- und Kontraargumente nicht günstiger aus, w" & _
                        "ie folgende Aufstellung zeigt:<br>" Else NoteTxt = NoteTxt & _
                        "Für keine der alternativen Varianten fällt die Bilanz der Pro" & _
                        "- und Kontraargumente günstiger aus, wie folgende Aufstellung zeigt:<br>"

                        ' Every non-chosen variant j is listed with its pro and contra influences
                        ' and its balance l. Because Impact(i) >= 0 in this branch, no l exceeds
                        ' the chosen balance.
                        For j = 1 To ZusZahl(i)
                            If j <> Wahl(i) Then

                                k = 0
                                l = 0
                                For m = 1 To DesZahl
                                    If CIM(m, Wahl(m), i, j) > 0 Then k = k + 1
                                    l = l + CIM(m, Wahl(m), i, j)
                                Next m

                                ' If k = 0, this sentence is already complete and the If at 399
                                ' adds nothing. Otherwise the next If supplies the singular or
                                ' plural wording.
                                If k = 0 Then NoteTxt = NoteTxt & "<br>Für die Alternative '" & ZusName(i, j) & _
                                "' existieren keine Pro-Argumente " _
                                Else NoteTxt = NoteTxt & "<br>Für die Alternative '" & ZusName(i, j)

                                If k = 1 Then NoteTxt = NoteTxt & "' gilt folgendes Pro-Argument:<br><ul>" _
                                Else If k > 1 Then NoteTxt = NoteTxt & "' gelten folgende Pro-Argumente:<br><ul>"

                                For m = 1 To DesZahl
                                    ImpA = CIM(m, Wahl(m), i, j)
                                    If ImpA > 0 Then NoteTxt = NoteTxt & "<li>" & _
                                    DesName(m) & ": " & ZusName(m, Wahl(m)) & " (Gewicht " & Str(ImpA) & ")</li>"
                                Next m
                                If k > 0 Then NoteTxt = NoteTxt & "</ul>"

                                k = 0
                                For m = 1 To DesZahl
                                    If CIM(m, Wahl(m), i, j) < 0 Then k = k + 1
                                Next m

                                If k = 0 Then
                                    NoteTxt = NoteTxt & "und keine Kontra-Argumente. "
                                Else
                                    If k = 1 Then NoteTxt = NoteTxt & "und folgendes Kontra-Argument:<br><ul>" _
                                    Else NoteTxt = NoteTxt & "und folgende Kontra-Argumente:<br><ul>"
                                    For m = 1 To DesZahl
                                        ImpA = CIM(m, Wahl(m), i, j)
                                        If ImpA < 0 Then NoteTxt = NoteTxt & "<li>" & _
                                        DesName(m) & ": " & ZusName(m, Wahl(m)) & " (Gewicht " & Str(ImpA) & ")</li>"
                                    Next m
                                End If
                                If k > 0 Then NoteTxt = NoteTxt & "</ul>"

                                ' Trim removes the leading space that Str adds to non-negative
                                ' values.
                                NoteTxt = NoteTxt & "Die Bilanz der Pro- und Kontraargumente ist für diese " & _
                                "Alternative mit " & Trim(Str(l)) & " nicht besser als die Bilanz der gewählten Variante. "

                                ' k now holds the index of the last alternative. Example: with
                                ' ZusZahl = 3 and Wahl = 3, the last alternative is 2. A <br> is
                                ' left out only after the last alternative of the last descriptor.
                                k = ZusZahl(i)
                                If Wahl(i) = ZusZahl(i) Then k = k - 1
                                If (i < DesZahl) Or (j < k) Then NoteTxt = NoteTxt & "<br>"
                            End If
                        Next j

                        NoteTxt = NoteTxt & "<br>"

                        If ZusZahl(i) = 2 Then NoteTxt = NoteTxt & "Die Alternati" & _
                        "ve ist also nicht glaubwürdiger als die gewählte Variante '" Else _
                        NoteTxt = NoteTxt & "Keine der Alternativen ist also glaubwürdiger als die gewählte Variante '"
                        NoteTxt = NoteTxt & ZusName(i, Wahl(i)) & "'. Die gewählte Variante ist daher als konsistent zu werten.<br>"

                    End If

                    NoteTxt = NoteTxt & "<br>"

                End If

            ElseIf (ZWahl(i) = 0) Or (Not ForceFlag) Then

                ' This branch is reached in the same ascending order, and under the same
                ' condition, as the Rang list was built. So Rang(ImpK) is the current i, and
                ' hi(ImpK) is its best alternative.
                ImpK = ImpK + 1

                ' From here on, the target descriptor is addressed as Rang(ImpK) rather than i.
                NoteTxt = NoteTxt & "<br><b>Deskriptor '" & DesName(Rang(ImpK)) & "'</b><br><br>"

                'Erläuterungen zur Festlegung von D(i)

                ImpP_Flag = False

                For j = 1 To DesZahl
                    If Texte(j, i) <> "" Then ImpP_Flag = True
                Next j

                If ImpP_Flag Then

                    NoteTxt = NoteTxt & "Für den Deskriptor '" & DesName(Rang(ImpK)) & "' sind " & _
                    "unter den Bedingungen des Szenarios folgende Überlegungen relevant:<br><br>"

                    For j = 1 To DesZahl

                        spFlag = False
                        For k = 1 To ZusZahl(Rang(ImpK))
                            If CIM(j, Wahl(j), Rang(ImpK), k) <> 0 Then spFlag = True
                        Next k

                        If Texte(j, i) = "" Then
                            hStr = " - keine Erläuterung vorhanden - "
                        Else
                            hStr = Texte(j, Rang(ImpK))
                        End If

                        If spFlag Then NoteTxt = NoteTxt & "<i>Einfluss des Deskriptors '" & _
                        DesName(j) & "': </i>" & hStr & "<br><br>"

                    Next j

                End If

                NoteTxt = NoteTxt & "Für den Deskriptor '" & DesName(Rang(ImpK))
                NoteTxt = NoteTxt & "' ist '" & ZusName(Rang(ImpK), Wahl(Rang(ImpK)))

                ImpA = 0

                ' This builds the diagram entries in the same slot layout as the consistent
                ' branch: pros at 1..k, contras after them, and the target in slot 0.
                For j = 1 To DesZahl
                    If CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK))) > 0 Then
                        ImpA = ImpA + 1
                        G_Diag(ImpA) = j
                        P_Diag(ImpA) = 1
                        B_Diag(ImpA) = CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK)))
                    End If
                Next j
                k = ImpA

                If ImpA = 0 Then
                    NoteTxt = NoteTxt & "' angenommen. Für diese Variante spricht jedoch k" & _
                    "eines der anderen Szenario-Elemente. "
                ElseIf ImpA = 1 Then
                    NoteTxt = NoteTxt & "' angen" & _
                    "ommen. Für diese Variante spricht folgendes Szenario-Element:<br><ul>"
                Else
                    NoteTxt = NoteTxt & "' angen" & _
                    "ommen. Für diese Variante sprechen folgende Szenario-Elemente:<br><ul>"
                End If

                For j = 1 To DesZahl

                    l = CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK)))
                    If l > 0 Then _
                    NoteTxt = NoteTxt & "<li>" & DesName(j) & ": " & _
                    ZusName(j, Wahl(j)) & " (Gewicht " & Str(l) & ")</li>"

                Next j

                If ImpA > 0 Then NoteTxt = NoteTxt & "</ul>"

                ImpA = 0

                For j = 1 To DesZahl
                    If CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK))) < 0 Then
                        ImpA = ImpA + 1
                        G_Diag(k + ImpA) = j
                        P_Diag(k + ImpA) = -1
                        B_Diag(k + ImpA) = CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK)))
                    End If
                Next j
                Z_Diag = k + ImpA

                G_Diag(0) = Rang(ImpK)

                If ImpA = 0 Then
                    NoteTxt = NoteTxt & "Gegen diese Variante spricht keines der " & _
                    "anderen Szenario-Elemente. "
                ElseIf ImpA = 1 Then
                    NoteTxt = NoteTxt & "Gegen diese Variante spricht folgen" & _
                    "des Szenario-Element:<br><ul>"
                Else
                    NoteTxt = NoteTxt & "Gegen diese Variante sprechen folgende S" & _
                    "zenario-Elemente:<br><ul>"
                End If

                For j = 1 To DesZahl

                    l = CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK)))
                    If l < 0 Then _
                    NoteTxt = NoteTxt & "<li>" & DesName(j) & ": " & _
                    ZusName(j, Wahl(j)) & " (Gewicht " & Str(l) & ")</li>"

                Next j

                If ImpA > 0 Then NoteTxt = NoteTxt & "</ul>"

                l = 0
                For j = 1 To DesZahl
                    l = l + CIM(j, Wahl(j), Rang(ImpK), Wahl(Rang(ImpK)))
                Next j

                ' ImpAlt is the balance of the best alternative hi(ImpK). It exceeds l by exactly
                ' the magnitude of the negative consistency value.
                ImpAlt = 0
                For j = 1 To DesZahl
                    ImpAlt = ImpAlt + CIM(j, Wahl(j), Rang(ImpK), hi(ImpK))
                Next j

                If l > 0 Then
                    hStr = "+"
                Else
                    hStr = ""
                End If

                NoteTxt = NoteTxt & "Damit ergibt sich für diese Variante eine Impact-Bilanz von " & _
                hStr & Str(l) & ". "

                If l < 0 Then NoteTxt = NoteTxt & "Es überwiegen also die Argumente gegen diese Variante."

                NoteTxt = NoteTxt & "<br><br><br>"

                ' The diagram rule here matches the consistent branch: draw only for 1 to 10
                ' entries.
                If (Z_Diag > 0) And (Z_Diag < 11) Then

                    AbbNr = AbbNr + 1
                    B_Diag(0) = l

                    NoteTxt = NoteTxt & "<p style='page-break-inside:avoid'>"

                    TabDiag(0)

                    NoteTxt = NoteTxt & T_Diag & "<b>Abb." & Str(AbbNr) & ":</b> Einflüsse auf das Szenario-Element '" & _
                    DesName(Rang(ImpK)) & ": " & ZusName(Rang(ImpK), Wahl(Rang(ImpK))) & "'.</p><br><br><br>"

                End If


                NoteTxt = NoteTxt & "Die Bilanz der Pro- und Kontraargumente für die alternative Variante '" & _
                ZusName(Rang(ImpK), hi(ImpK))

                ' "jedoch" is used when the chosen variant still has a positive balance, and
                ' "demgegenüber" otherwise.
                If l > 0 Then
                    NoteTxt = NoteTxt & "' ist jedoch überzeugender. "
                Else
                    NoteTxt = NoteTxt & "' ist demgegenüber überzeugender. "
                End If

                ImpA = 0

                For j = 1 To DesZahl
                    If CIM(j, Wahl(j), Rang(ImpK), hi(ImpK)) > 0 Then ImpA = ImpA + 1
                Next j


                ' The sentence "Hier stehen den Pro-Argumenten … die Kontraargumente … gegenüber"
                ' is built in pieces. Each piece depends on whether the pro or contra count is
                ' zero, one or more.
                If ImpA = 0 Then
                    NoteTxt = NoteTxt & "Hier existieren keine Pro-Argumente und "
                ElseIf ImpA = 1 Then
                    NoteTxt = NoteTxt & "Hier stehen dem Pro-Argument:<br><ul>"
                Else
                    NoteTxt = NoteTxt & "Hier stehen den Pro-Argumenten:<br><ul>"
                End If

                For j = 1 To DesZahl

                    l = CIM(j, Wahl(j), Rang(ImpK), hi(ImpK))
                    If l > 0 Then _
                    NoteTxt = NoteTxt & "<li>" & DesName(j) & ": " & _
                    ZusName(j, Wahl(j)) & " (Gewicht " & Str(l) & ")</li>"

                Next j

                If ImpA > 0 Then NoteTxt = NoteTxt & "</ul>"

                k = 0
                For j = 1 To DesZahl
                    If CIM(j, Wahl(j), Rang(ImpK), hi(ImpK)) < 0 Then k = k + 1
                Next j

                If k = 0 Then
                    NoteTxt = NoteTxt & "keine Kontraargumente "
                ElseIf k = 1 Then
                    NoteTxt = NoteTxt & "das Kontraargument:<br><ul>"
                Else
                    NoteTxt = NoteTxt & "die Kontraargumente:<br><ul>"
                End If

                For j = 1 To DesZahl

                    l = CIM(j, Wahl(j), Rang(ImpK), hi(ImpK))
                    If l < 0 Then _
                    NoteTxt = NoteTxt & "<li>" & DesName(j) & ": " & _
                    ZusName(j, Wahl(j)) & " (Gewicht " & Str(l) & ")</li>"

                Next j

                If k > 0 Then NoteTxt = NoteTxt & "</ul>"

                ' "gegenüber" closes the sentence only when at least one list was written. When
                ' both counts are zero, the clause already reads "keine Pro-Argumente und keine
                ' Kontraargumente".
                If (ImpA > 0) Or (k > 0) Then NoteTxt = NoteTxt & "gegenüber"

                If ImpAlt > 0 Then
                    hStr = "+"
                Else
                    hStr = ""
                End If

                NoteTxt = NoteTxt & ". Die alternative Variante erreicht also eine Impact-Bilanz von " & _
                hStr & Str(ImpAlt) & " und wäre damit glaubwürdiger. Die in Tab. 1 " & _
                "gewählte Variante '" & ZusName(Rang(ImpK), Wahl(Rang(ImpK))) & _
                "' ist folglich als inkonsistent zu werten.<br>"
                NoteTxt = NoteTxt & "<br>"

            End If
        Next i

        ' The loop sets up Folge so it can record which descriptor each sorted Impact entry
        ' belongs to.
        For i = 1 To DesZahl
            Folge(i) = i
        Next i

        ' This bubble sort orders Impact in descending order and swaps Folge in step. After it
        ' runs, Impact(i) belongs to descriptor Folge(i) and no longer to descriptor i, so any
        ' later use must go through Folge. Equal values keep their original order.
        Do
            spFlag = False
            For i = 1 To DesZahl - 1
                If Impact(i) < Impact(i + 1) Then
                    j = Folge(i)
                    Folge(i) = Folge(i + 1)
                    Folge(i + 1) = j
                    j = Impact(i)
                    Impact(i) = Impact(i + 1)
                    Impact(i + 1) = j
                    spFlag = True
                End If
            Next i
        Loop Until (spFlag = False)


        NoteTxt = NoteTxt & "<br><b>Festigkeit der Szenario-Annahmen</b><br><br>" & _
        "Die einzelnen Annahmen des Szenarios werden mit unterschiedlicher Festigkeit durch die " & _
        "jeweils anderen Annahmen gestützt. Der Grad der Festigkeit der getroffenen " & _
        "Annahme für einen Deskriptor lässt sich durch den Konsistenzwert ausdrücken, der angibt, " & _
        "um wieviel die Impact-Bilanz der angenommenen Variante die Impact-Bilanz der besten " & _
        "alternativen Variante überschreitet (bzw. hinter ihr zurückbleibt). Als Rangfolge der " & _
        "Deskriptoren nach absteigender Festigkeit geordnet ergibt sich"
        ' The parenthetical names the groups left out of Tab. 2. It is joined with "und" when both
        ' groups are present.
        If hb Or FFlag Then NoteTxt = NoteTxt & " ("
        If hb Then NoteTxt = NoteTxt & "einflussfreie Deskriptoren "
        If hb And FFlag Then NoteTxt = NoteTxt & "und "
        If FFlag Then NoteTxt = NoteTxt & _
        "Deskriptoren mit erzwungenen Varianten "
        If hb Or FFlag Then NoteTxt = NoteTxt & "bleiben unberücksichtigt)"
        NoteTxt = NoteTxt & ":<br><br>"


        NoteTxt = NoteTxt & "<p style='page-break-inside:avoid'>" & _
        "<b>Tab. 2:</b> Konsistenz-Rangfolge der Deskriptoren<br><br>"


        NoteTxt = NoteTxt & "<table cellpadding=5><tr><td style='border-bottom:solid windowtext .5pt'>" & _
        "Deskriptor</td><td style='border-bottom:solid windowtext .5pt'>Variante</td><td style='border-bottom:solid windowtext .5pt'>" & _
        "Konsistenz</td></tr>"

        ' l now counts the listed descriptors whose consistency value is 0. MinImp tracks the
        ' lowest listed value; it starts at 0, so only negative values lower it.
        l = 0
        MinImp = 0

        ' Tab. 2 leaves out single-variant, forced and uninfluenced descriptors, then prints the
        ' rest from most to least consistent.
        For i = 1 To DesZahl
            If (ZusZahl(Folge(i)) > 1) And ((ZWahl(Folge(i)) = 0) Or (Not ForceFlag)) And (Not UseEQ(Folge(i))) Then

                NoteTxt = NoteTxt & "<tr><td>" & DesName(Folge(i)) & _
                "</td><td>" & ZusName(Folge(i), Wahl(Folge(i))) & "</td><td align='center'>" & _
                Str(Impact(i)) & "</td></tr>"

                If Impact(i) = 0 Then l = l + 1
                If Impact(i) < MinImp Then MinImp = Impact(i)

            End If
        Next i

        NoteTxt = NoteTxt & "<tr><td style='border-top:solid windowtext .5pt'></td><td style='border-top:solid windowtext .5pt'>" & _
        "</td><td style='border-top:solid windowtext .5pt'></td></tr>"


        NoteTxt = NoteTxt & "</table></p><br>"


        ' The conclusion depends only on Zaehler. Zero inconsistencies gives the consistent
        ' wording, which may add a note on descriptors with value 0.
        If Zaehler = 0 Then
            NoteTxt = NoteTxt & "<b>Fazit:</b><br><br> Für alle Deskriptoren " & _
            "sind in diesem Szenario also gegenseitig verträgliche Varianten ausgewählt worden. Das Szenario " & _
            "kann daher als in seinem inneren Aufbau konsistent bewertet werden. "

            ' Exactly one listed descriptor has value 0. The loop applies the Tab. 2 filter again
            ' so that only that one name is written.
            If l = 1 Then

                NoteTxt = NoteTxt & "Für den Deskriptor "
                For i = 1 To DesZahl
                    If (Impact(i) = 0) And ((ZWahl(Folge(i)) = 0) Or (Not ForceFlag)) And (ZusZahl(Folge(i)) > 1) And (Not UseEQ(Folge(i))) Then _
                    NoteTxt = NoteTxt & "'" & DesName(Folge(i)) & "'"
                Next i
                NoteTxt = NoteTxt & " wird die angenommene Variante allerdings nur verhältnismäßig schwach durch " & _
                "die anderen Szenario-Elemente gestützt. Störeinflüsse auf " & _
                "diesen Deskriptor könnten am leichtesten zu einer Destabilisierung des Szenarios führen."

            End If

            If l > 1 Then

                NoteTxt = NoteTxt & "Für die Deskriptoren "
                j = 0
                For i = 1 To DesZahl
                    If (Impact(i) = 0) And ((ZWahl(Folge(i)) = 0) Or (Not ForceFlag)) And (ZusZahl(Folge(i)) > 1) And (Not UseEQ(Folge(i))) Then
                        j = j + 1
                        NoteTxt = NoteTxt & "'" & DesName(Folge(i)) & "'"
                        ' The name list uses the same comma and "und" scheme as the summary list,
                        ' counted against l.
                        If j < l - 1 Then NoteTxt = NoteTxt & ", "
                        If j = l - 1 Then NoteTxt = NoteTxt & " und "
                    End If
                Next i
                NoteTxt = NoteTxt & " werden die angenommenen Varianten allerdings nur verhältnismäßig schwach durch " & _
                "die anderen Szenarioannahmen gestützt. Störei" & _
                "nflüsse auf diese Deskriptoren könnten am leichtesten zu einer Destabilisierung des Szenarios führen."

            End If

        Else

            NoteTxt = NoteTxt & "<b>Fazit:</b><br><br> Das Szenario enthält also " & _
            "Elemente, die in einem logischen Spannungsverhältnis zueinander stehen. Der inneren Aufbau dieses Szenarios muss daher insgesamt " & _
            "als inkonsistent bewertet werden. "


            ' A single inconsistent descriptor is named through Rang(1). It gets the "sehr
            ' schwach" remark when the lowest value is -1.
            If Zaehler = 1 Then
                NoteTxt = NoteTxt & "Allerdings ist nur ein Deskriptor (" & DesName(Rang(1)) & ") inkonsistent"
                If MinImp = -1 Then NoteTxt = NoteTxt & " und dies überdies auch nur sehr schwach"
                NoteTxt = NoteTxt & ". Unter der Voraussetzung, dass die hier gewählte Variante (" & _
                ZusName(Rang(1), Wahl(Rang(1))) & ") durch einen hinreichend " & _
                "starken externen Zusatzeinfluss unterstützt wird, könnte das Szenario stabilisiert werden. "
            ElseIf MinImp = -1 Then

                ' With several inconsistent descriptors, a lowest value of -1 means every
                ' inconsistency is off by just one unit. The scenario is then described as
                ' acceptable with reservations.
                NoteTxt = NoteTxt & "Allerdings sind die Inkonsistenzen nur " & _
                "schwach ausgeprägt. Vor dem Hintergrund der unvermeidlichen Unsicherheiten der " & _
                "Cross-Impact Urteile kann das Szenario daher mit Einschränkungen dennoch in Betracht " & _
                "gezogen werden."

            End If

        End If

        ' This closes the outer layout table opened in the header string.
        NoteTxt = NoteTxt & "</td></tr></table></html>"

        ' The whole report is handed to the control in one assignment. Nothing is displayed until
        ' this line runs.
        frmKomment.webKomment.DocumentText = NoteTxt

    End Sub

End Module
