' Builds an English HTML report on how consistent the currently selected scenario is and shows it
' in the browser control on frmKomment. The single routine first scores every descriptor's
' selected variant against its best alternative from the cross-impact values in CIM. It then uses
' those scores to write an intro, a colour-coded Table 1, one discussion section per descriptor, a
' firmness ranking (Tab. 2) and a conclusion. Selection state is read from the globals Wahl, ZWahl
' and ForceFlag, and the text from DesName, ZusName and Texte. Before each TabDiag(0) call it
' fills G_Diag, P_Diag, B_Diag and Z_Diag, then appends the resulting T_Diag.
Partial Module Auswertung

    'Liefert die ins Englische übersetzten Texte
    Public Sub Kommentar_en()
        Dim s As String
        ' All arrays are indexed from 1 with a fixed upper bound of 199, so DesZahl must stay
        ' below 200. Kosten and Gewinner2 start at zero for every descriptor, and single-variant
        ' descriptors keep those zeros.
        Dim anz, i, j, farbc, ii, jj, ungenutzt, Gewinner2(199) As Integer
        Dim nElems As Boolean
        Dim feld2(199) As Boolean
        Dim idx As Integer
        Dim ergebnis As Boolean
        Dim zaehler, firm_i(199) As Integer
        Dim Sonderfall As Boolean
        Dim i2, Gewinner(199), Kosten(199) As Integer
        Dim nElemsExtern As Boolean
        Dim jung, z, Inconsistent(199) As Integer
        Dim Sokos As Integer
        Dim feld(199) As Boolean
        Dim s1 As String
        Dim esonderfall As Boolean
        Dim ffff As Integer

        ' The window caption comes from the global text X_frmSchritt_Komm. The report body itself
        ' is assembled in s and only handed to the browser at the very end.
        frmKomment.Text = X_frmSchritt_Komm
        Sonderfall = False
        esonderfall = False

        'Hinweistext vor Kommentar-Übersicht

        s = "<html>" &
            "<table>" &
            "<tr><td bgcolor='#408080'><font face='Arial' size='+1'><center><b>ScenarioWizard</b></center></font></td></tr>" &
            "<tr><td><br><br>"
        s &= "<center><b><font size='+1'>Scenario Report</font></center></b><br><br>"

        'Projektinformation
        If Texte(0, 0) <> "" Then
            ' Texte(0, 0) holds the project note. Row 0 and column 0 of Texte are used for general
            ' and per-descriptor notes, and cells (i, j) with both indices positive hold notes on
            ' the influence of descriptor i on descriptor j.
            s &= "<b>" & X_PInfo & "</b><br>"
            s &= Texte(0, 0) & "<br><br>"
        End If

        'Gibt's Deskriptor-Kommentare?
        nElems = False
        ' Column 0 of rows 1..DesZahl holds a general note per descriptor. The topic block is
        ' written only if at least one of these notes is filled.
        For i = 1 To DesZahl
            If Texte(i, 0) <> "" Then nElems = True
        Next i

        ' Once the block is shown, every descriptor is listed, and an empty note prints " - n.a. -
        ' " so that the list stays complete.
        If nElems Then
            s &= "<b>Scenario topic</b><br>The topic of the scenario analysis includes the following descriptors:<br><br>"
            For zaehler = 1 To DesZahl
                If Texte(zaehler, 0) = "" Then
                    s1 = " - n.a. - "
                Else
                    s1 = Texte(zaehler, 0)
                End If
                s &= "<i>Descriptor '" & DesName(zaehler) & "': </i>" & s1 & "<br><br>"
            Next zaehler
            s &= "<br><b>Scenario overview</b><br>"
        End If

        'Bestimmung der Gewinner
        For i = 1 To DesZahl

            'Summe aller gewählten F_ij
            anz = 0
            ' Impact score of the selected variant of descriptor i: the sum of the influences of
            ' every descriptor's selected variant on it, self-influence included. Example:
            ' influences 2, -1 and 3 give anz = 4.
            For jung = 1 To DesZahl
                anz = anz + CIM(jung, Wahl(jung), i, Wahl(i))
            Next jung

            'Summe aller nicht gewählten F_ij
            Sokos = -30000
            ' Finds the non-selected variant with the highest impact score. Sokos starts far below
            ' any realistic sum, so the first alternative always sets Gewinner2. On a tie the
            ' earlier variant is kept because the comparison is strict.
            For j = 1 To ZusZahl(i)
                If j <> Wahl(i) Then
                    farbc = 0
                    For jung = 1 To DesZahl
                        farbc = farbc + CIM(jung, Wahl(jung), i, j)
                    Next jung
                    If farbc > Sokos Then

                        Sokos = farbc
                        Gewinner2(i) = j
                        ' Kosten is the consistency value, selected score minus best alternative
                        ' score. Example: selected 4, alternatives 1 and 6 gives Kosten = 4 - 6 =
                        ' -2, so the descriptor is inconsistent and Gewinner2 is the variant
                        ' scoring 6.
                        Kosten(i) = anz - farbc
                    End If
                End If
            Next j
        Next i

        'Array aller Verlierer + Gewinner2
        idx = 0
        ' Collects the inconsistent descriptors in ascending order into Gewinner, with their
        ' strongest alternative in Inconsistent. idx ends as their count and decides the wording
        ' of the intro and the conclusion.
        For zaehler = 1 To DesZahl
            ' Forced descriptors are exempt only while ForceFlag is set. A descriptor with one
            ' variant can never have negative Kosten, so the ZusZahl test only mirrors the filter
            ' used for the firmness table.
            If Kosten(zaehler) < 0 And (ZWahl(zaehler) = 0 Or Not ForceFlag) And ZusZahl(zaehler) > 1 Then
                idx = idx + 1
                Gewinner(idx) = zaehler
                Inconsistent(idx) = Gewinner2(zaehler)
            End If
        Next zaehler

        ' feld(i) becomes True only when every cross-impact cell that targets any variant of
        ' descriptor i is zero, from every source descriptor and variant. Such a descriptor's
        ' variants all score 0, so its Kosten is 0.
        For i = 1 To DesZahl
            ergebnis = True
            For ii = 1 To DesZahl
                For jj = 1 To ZusZahl(ii)
                    For j = 1 To ZusZahl(i)
                        If CIM(ii, jj, i, j) <> 0 Then ergebnis = False
                    Next j
                Next jj
            Next ii
            feld(i) = ergebnis
        Next i

        'Gibt's Konflikt-freie Descriptoren?
        ergebnis = False
        ' ergebnis records whether at least one influence-free descriptor exists. It is used later
        ' only to add the "skipped" note above Tab. 2.
        For zaehler = 1 To DesZahl
            If feld(zaehler) Then ergebnis = True
        Next zaehler

        s &= "The scenario shown in Tab. 1 "

        ' With no inconsistent descriptor the scenario is reported as fully consistent. Otherwise
        ' the names are joined as a readable list.
        If idx = 0 Then
            s &= "is perfectly consistent, i.e. the elements of the scenario form a set of mutual supporting assumptions."
        Else
            If idx = 1 Then s &= "includes the inconsistent descriptor '" & DesName(Gewinner(1)) & "' (in red). "
            If idx > 1 Then
                s &= "includes the inconsistent descriptors "
                For i2 = 1 To idx
                    s &= "'" & DesName(Gewinner(i2)) & "'"
                    ' Separator logic for the name list. For idx = 3 this gives "'A', 'B' and
                    ' 'C'": a comma after items before idx-1, " and " after item idx-1, and
                    ' nothing after the last.
                    If i2 < idx - 1 Then s &= ", "
                    If i2 = idx - 1 Then s &= " and "
                Next
                s &= " (in red)."
            End If
        End If

        s &= "<br><br><b>Tab. 1:</b> The elements of the scenario<br><br>"
        s &= "<table border=1 cellpadding=4> "

        ' Each descriptor's row colour follows a fixed precedence: single variant (yellow) first,
        ' then forced with ForceFlag set, then negative Kosten (red), otherwise grey.
        For z = 1 To DesZahl
            ' The single-variant case is checked before the forced case, so a forced descriptor
            ' with one variant shows yellow and does not set esonderfall.
            If ZusZahl(z) = 1 Then
                Sonderfall = True
                s = s & "<tr>" &
                            "<td bgcolor='#DDDDDD'>" & DesName(z) & ":</td>" &
                            "<td bgcolor='#FFFFD0'>" & ZusName(z, Wahl(z)) & "</td>" &
                      "</tr>"
            ElseIf ZWahl(z) > 0 And ForceFlag Then
                ' esonderfall is set only when a forced row was actually drawn. It drives both the
                ' note below Table 1 and the skipped note above Tab. 2.
                s = s & "<tr>" &
                            "<td bgcolor='#DDDDDD'>" & DesName(z) & ":</td>" &
                            "<td bgcolor='#B0E0E0'>" & ZusName(z, Wahl(z)) & "</td>" &
                      "</tr>"
                esonderfall = True
            ElseIf Kosten(z) < 0 Then
                s = s & "<tr>" &
                            "<td bgcolor='#DDDDDD'>" & DesName(z) & ":</td>" &
                            "<td bgcolor='#F0C0B0'>" & ZusName(z, Wahl(z)) & "</td>" &
                      "</tr>"
            Else
                s = s & "<tr>" &
                            "<td bgcolor='#DDDDDD'>" & DesName(z) & ":</td>" &
                            "<td bgcolor='#EEEEEE'>" & ZusName(z, Wahl(z)) & "</td>" &
                      "</tr>"
            End If
        Next z
        s &= "</table><br>"

        ' The sentence depends on the flags from the table loop, so this text must follow that
        ' loop.
        s &= "In the following sections the descriptors are discussed based on the cross-impact judgments"
        If EssayFlag Then s &= " and comments"
        s &= ". "
        ' The yellow note uses "too" only when the forced note has already been written in front
        ' of it.
        If esonderfall Then s &= "Forced descriptors (highlighted in green) are skipped."
        If Sonderfall Then
            If esonderfall Then
                s &= " Descriptors with only a single variant (highlighted in yellow) are skipped, too."
            Else
                s &= " Descriptors with only a single variant (highlighted in yellow) are skipped."
            End If
        End If
        s &= "<br><br>"

        'Diagramme Legende
        ffff = 0
        ' ffff numbers the figures across both discussion branches. jung walks through the
        ' Gewinner list in the inconsistent branch.
        jung = 0

        ' Writes one section per descriptor. Consistent descriptors (Kosten >= 0) get the first
        ' branch, and inconsistent ones that are not forced get the second. Forced descriptors
        ' under ForceFlag, and single-variant ones, produce no section.
        For zaehler = 1 To DesZahl

            ' Single-variant and influence-free descriptors also land here, because their Kosten
            ' is 0. The inner test then drops single-variant and forced ones.
            If Kosten(zaehler) >= 0 Then

                'Wenn sinnvolle Änderung lohnt
                If ZusZahl(zaehler) > 1 And (ZWahl(zaehler) = 0 Or Not ForceFlag) Then

                    s = s & "<br><b>Descriptor '" &
                    DesName(zaehler) & "'</b><br>"

                    'ggf. Kommentar aufnehmen
                    nElems = False
                    ' Any non-empty note on an influence into this descriptor switches on the
                    ' considerations block for it.
                    For i = 1 To DesZahl
                        If Texte(i, zaehler) <> "" Then nElems = True
                    Next i
                    If nElems Then
                        s = s & "Concering descriptor '" & DesName(zaehler) &
                                            "' the following considerations are relevant:<br><br>"
                        For i = 1 To DesZahl
                            nElemsExtern = False
                            For j = 1 To ZusZahl(zaehler)
                                ' A source descriptor's note is printed only if its selected
                                ' variant influences at least one variant of this descriptor.
                                ' Notes from descriptors without any such impact are left out.
                                If CIM(i, Wahl(i), zaehler, j) <> 0 Then nElemsExtern = True
                            Next j
                            If Texte(i, zaehler) = "" Then
                                s1 = " - n.a. - "
                            Else
                                s1 = Texte(i, zaehler)
                            End If
                            If nElemsExtern Then
                                s = s & "<i>Influence of descriptor '" & DesName(i) & "': </i>" & s1 & "<br><br>"
                            End If
                        Next i
                    End If

                    ' An influence-free descriptor gets a single sentence. Its supporter lists,
                    ' diagram and comparison of alternatives are skipped, since all scores are
                    ' zero.
                    If feld(zaehler) Then  'Günstige Änderung lohnt in diesem Desk. sowieso nicht...
                        s = s & "Descriptor '" & DesName(zaehler) & "' isn't object to any influence excerted by other descriptors. All assumptions concerning this descriptor are equal plausibe, therefore, including the selected assumption '" & ZusName(zaehler, Wahl(zaehler)) & "'. <br>"
                    Else

                        s = s & "Concerning descriptor '" & DesName(zaehler)

                        s = s & "' the assumption '" & ZusName(zaehler, Wahl(zaehler))
                        ' Supporters fill the diagram arrays from slot 1 upward with P_Diag = 1.
                        ' i2 keeps their count so that the contradicting elements can be appended
                        ' directly after them.
                        anz = 0
                        For i = 1 To DesZahl
                            farbc = CIM(i, Wahl(i), zaehler, Wahl(zaehler))
                            If farbc > 0 Then
                                anz = anz + 1
                                ' G_Diag holds the source descriptor, P_Diag the sign class and
                                ' B_Diag the weight for each diagram bar. Slot 0 is reserved for
                                ' the target descriptor and its total.
                                G_Diag(anz) = i
                                P_Diag(anz) = 1
                                B_Diag(anz) = farbc
                            End If
                        Next i
                        i2 = anz
                        If anz = 0 Then
                            s = s & "' is selected. None of the scenario's other elements supports this assumption. "
                        Else
                            If anz = 1 Then
                                s = s & "' is selected. This assumption is supported by:<br><ul>"
                            Else
                                s = s & "' is selected. This assumption is supported by the following scenario elements:<br><ul>"
                            End If
                            For i = 1 To DesZahl
                                farbc = CIM(i, Wahl(i), zaehler, Wahl(zaehler))
                                If farbc > 0 Then s = s & "<li>" & DesName(i) & ": " & ZusName(i, Wahl(i)) & " (weight " & Str(farbc) & ") </li>"
                            Next i
                            s = s & "</ul>"
                        End If

                        'Diagonalmatrix Gegner
                        anz = 0
                        ' Contradicting elements go into slots i2+1 onward with P_Diag = -1.
                        ' Example: three supporters and two opponents fill slots 1-3 and 4-5, so
                        ' Z_Diag = 5.
                        For i = 1 To DesZahl
                            farbc = CIM(i, Wahl(i), zaehler, Wahl(zaehler))
                            If farbc < 0 Then
                                anz = anz + 1
                                G_Diag(i2 + anz) = i
                                P_Diag(i2 + anz) = -1
                                B_Diag(i2 + anz) = farbc
                            End If
                        Next i
                        ' Z_Diag is the total number of bars, and zero-weight influences are never
                        ' added. G_Diag(0) names the descriptor the diagram is about.
                        Z_Diag = i2 + anz
                        G_Diag(0) = zaehler
                        If anz = 0 Then
                            s = s & "None of the other scenario elements contradicts this assumption. "
                        Else
                            If anz = 1 Then
                                s = s & "The following scenario element contradicts this assumption:<br><ul>"
                            Else
                                s = s & "The following scenario elements contradict this assumption:<br><ul>"
                            End If
                            For i = 1 To DesZahl
                                farbc = CIM(i, Wahl(i), zaehler, Wahl(zaehler))
                                If farbc < 0 Then s = s & "<li>" & DesName(i) & ": " & ZusName(i, Wahl(i)) & " (weight " & Str(farbc) & ")</li>"
                            Next i
                            s = s & "</ul>"
                        End If
                        'Result of assumption
                        farbc = 0
                        ' Recomputes the selected variant's impact score. This equals the sum of
                        ' the weights just listed, because zero entries add nothing.
                        For i = 1 To DesZahl
                            farbc = farbc + CIM(i, Wahl(i), zaehler, Wahl(zaehler))
                        Next i
                        ' Str gives non-negative numbers a leading space, so a positive score
                        ' prints as "+ 3". Zero gets no plus sign.
                        If farbc > 0 Then
                            s1 = "+"
                        Else
                            s1 = ""
                        End If
                        s = s & "In summary, the assumption shows the impact score " &
                            s1 & Str(farbc) & ". "
                        If farbc > 0 Then
                             s = s & "So, the arguments in favour of this assumption are predominant. "
                        End If
                        ' A diagram is drawn only for 1 to 10 contributing elements. With none, or
                        ' with more than ten, the figure and its number are skipped entirely.
                        If Z_Diag > 0 And Z_Diag < 11 Then
                            ffff = ffff + 1

                            ' B_Diag(0) must hold the total before TabDiag(0) is called, because
                            ' the arrays and Z_Diag are the only data handed to it. T_Diag is read
                            ' right after the call.
                            B_Diag(0) = farbc
                            TabDiag(0)
                            s = s & "<br><br><br>" & T_Diag
                            s = s & "<b>Fig." & Str(ffff) & ":</b> Influences on the scenario element '"
                            s = s & DesName(zaehler) & ": " & ZusName(zaehler, Wahl(zaehler)) & "'.<br><br><br>"
                        End If
                        'Alternativszenarien suchen
                        If ZusZahl(zaehler) = 2 Then
                            s = s & "The alternative assumption of the descriptor isn't able to produce a better balance of pro-s and con-s, as revealed by the following consideration:<br>"
                        Else
                            s = s & "None of the other possible assumptions shows a better balance of pro-s and con-s, as revealed by the following consideration:<br>"
                        End If

                        ' Every non-selected variant is compared in turn. Since Kosten >= 0 here,
                        ' no alternative's sum (ungenutzt) exceeds the selected score, which is
                        ' why the conclusion text is fixed.
                        For i = 1 To ZusZahl(zaehler)
                            If i <> Wahl(zaehler) Then
                                ' ungenutzt sums all influences on alternative i, while anz counts
                                ' only the positive ones for choosing the wording.
                                ungenutzt = 0
                                anz = 0
                                For ii = 1 To DesZahl
                                    If CIM(ii, Wahl(ii), zaehler, i) > 0 Then anz = anz + 1
                                    ungenutzt = ungenutzt + CIM(ii, Wahl(ii), zaehler, i)
                                Next ii
                                If anz = 0 Then
                                    s = s & "<br>The alternative assumption '" & ZusName(zaehler, i) & "' is supported by none of the other scenario elements "
                                Else
                                    s = s & "<br>The alternative assumption '" & ZusName(zaehler, i)
                                    If anz = 1 Then
                                        s = s & "' is supported by the scenario element:<br><ul>"
                                    Else
                                        s = s & "' is supported by the following scenario elements:<br><ul>"
                                    End If
                                    For ii = 1 To DesZahl
                                        farbc = CIM(ii, Wahl(ii), zaehler, i)
                                        If farbc > 0 Then s = s & "<li>" & DesName(ii) & ": " & ZusName(ii, Wahl(ii)) & " (weight " & Str(farbc) & ")</li>"
                                    Next ii
                                    If anz > 0 Then s = s & "</ul>"
                                End If

                                'Alternativszenarien
                                anz = 0
                                For ii = 1 To DesZahl
                                    If CIM(ii, Wahl(ii), zaehler, i) < 0 Then anz = anz + 1
                                Next
                                If anz = 0 Then
                                    s = s & "and contradicted by none of the other scenario elements. "
                                Else
                                    If anz = 1 Then
                                        s = s & "and contradicted by the scenario element:<br><ul>"
                                    Else
                                        s = s & "and contradicted by the following scenario elements:<br><ul>"
                                    End If
                                    For ii = 1 To DesZahl
                                        farbc = CIM(ii, Wahl(ii), zaehler, i)
                                        If farbc < 0 Then s = s & "<li>" & DesName(ii) & ": " & ZusName(ii, Wahl(ii)) & " (weight " & Str(farbc) & ")</li>"
                                    Next ii
                                End If
                                If anz > 0 Then s = s & "</ul>"

                                ' Trim removes the leading space Str puts before non-negative
                                ' numbers, so the balance reads cleanly inside the sentence.
                                s = s & "<u>Conclusion:</u> The balance of pro-s and con-s " &
                                    "of this assumption amount to " & Trim(Str(ungenutzt)) &
                                    ". This result isn't better than the balance of the selected assumption '" &
                                     ZusName(zaehler, Wahl(zaehler)) & "'. "

                                ' anz becomes the last alternative index to visit: ZusZahl, or
                                ' ZusZahl-1 when the selected variant is the last one. Example: 3
                                ' variants with Wahl = 3 gives 2.
                                anz = ZusZahl(zaehler)
                                If Wahl(zaehler) = ZusZahl(zaehler) Then anz = anz - 1
                                ' A line break goes after each alternative except the last
                                ' alternative of the last descriptor.
                                If zaehler < DesZahl Or i < anz Then
                                    s = s & "<br>"
                                End If

                            End If  'ende Wahl(zaehler<> i) 
                        Next i 'Ende Wahl(i)
                        s = s & "<br><br>"
                        If ZusZahl(zaehler) = 2 Then
                            s = s & "In summary, the alternative assumption isn't more plausible than the selected assumption '"
                        Else
                            s = s & "In summary, none of the alternative assumptions is more plausible than the selected assumption '"
                        End If

                        s = s & ZusName(zaehler, Wahl(zaehler)) & "'. Thus, the selected assumption can be assessed as beeing consistent." & "<br>"
                    End If
                    s = s & "<br>"
                End If 'Sinnvoll Ende
            ElseIf ZWahl(zaehler) = 0 Or Not ForceFlag Then
                ' The inconsistent descriptors reach this branch in the same ascending order and
                ' under the same conditions that filled Gewinner (negative Kosten implies more
                ' than one variant). Therefore Gewinner(jung) is the current descriptor zaehler.
                jung = jung + 1
                s = s & "<br><b>Descriptor '" &
                DesName(Gewinner(jung)) & "'</b><br>"

                'ggf. Kommentar aufnehmen
                nElems = False
                For i = 1 To DesZahl
                    If Texte(i, zaehler) <> "" Then nElems = True
                Next i
                If nElems Then
                    s = s & "Concering descriptor '" & DesName(Gewinner(jung)) &
                                        "' the following considerations are relevant:<br><br>"

                    ' As in the consistent branch, a source's note is listed only if that source
                    ' influences some variant of the descriptor.
                    For i = 1 To DesZahl
                        nElemsExtern = False
                        For j = 1 To ZusZahl(Gewinner(jung))
                            If CIM(i, Wahl(i), Gewinner(jung), j) <> 0 Then nElemsExtern = True
                        Next j
                        If Texte(i, zaehler) = "" Then
                            s1 = " - n.a. - "
                        Else
                            s1 = Texte(i, Gewinner(jung))
                        End If
                        If nElemsExtern Then
                            s = s & "<i>Influence of descriptor '" & DesName(i) & "': </i>" & s1 & "<br><br>"
                        End If
                    Next i
                End If


                ' From here the selected variant's supporters and opponents are listed and loaded
                ' into the diagram arrays, in the same slot layout as in the consistent branch.
                s = s & "Concerning descriptor '" & DesName(Gewinner(jung))
                anz = 0
                s = s & "' the assumption '" & ZusName(Gewinner(jung), Wahl(Gewinner(jung)))
                For i = 1 To DesZahl
                    farbc = CIM(i, Wahl(i), Gewinner(jung), Wahl(Gewinner(jung)))
                    If farbc > 0 Then
                        anz = anz + 1
                        G_Diag(anz) = i
                        P_Diag(anz) = 1
                        B_Diag(anz) = farbc
                    End If
                Next i
                i2 = anz
                If anz = 0 Then
                    s = s & "' is selected. None of the scenario's other elements supports this assumption. "
                Else
                    If anz = 1 Then
                    s = s & "' is selected. This assumption is supported by:<br><ul>"
                    Else
                    s = s & "' is selected. This assumption is supported by the following scenario elements:<br><ul>"
                    End If
                    For i = 1 To DesZahl
                        farbc = CIM(i, Wahl(i), Gewinner(jung), Wahl(Gewinner(jung)))
                        If farbc > 0 Then
                            s = s & "<li>" & DesName(i) & ": " & ZusName(i, Wahl(i)) & " (weight " & Str(farbc) & ")</li>"
                        End If
                    Next i
                    s = s & "</ul>"
                End If

                'Diagonalmatrix Gegner
                anz = 0
                For i = 1 To DesZahl
                    farbc = CIM(i, Wahl(i), Gewinner(jung), Wahl(Gewinner(jung)))
                    If farbc < 0 Then
                        anz = anz + 1
                        G_Diag(i2 + anz) = i
                        P_Diag(i2 + anz) = -1
                        B_Diag(i2 + anz) = farbc
                    End If
                Next i
                Z_Diag = i2 + anz
                G_Diag(0) = Gewinner(jung)
                If anz = 0 Then
                        s = s & "None of the other scenario elements contradicts this assumption. "
                Else
                    If anz = 1 Then
                        s = s & "However, the following scenario element contradicts this assumption:<br><ul>"
                    Else
                        s = s & "The following scenario elements contradict this assumption:<br><ul>"
                    End If
                    For i = 1 To DesZahl
                        farbc = CIM(i, Wahl(i), Gewinner(jung), Wahl(Gewinner(jung)))
                        If farbc < 0 Then
                            s = s & "<li>" & DesName(i) & ": " & ZusName(i, Wahl(i)) & " (weight " & Str(farbc) & ")</li>"
                        End If
                    Next i
                        s = s & "</ul>"
                End If
                farbc = 0
                For i = 1 To DesZahl
                    farbc = farbc + CIM(i, Wahl(i), Gewinner(jung), Wahl(Gewinner(jung)))
                Next
                ' ungenutzt is the impact score of the best alternative found earlier
                ' (Inconsistent). Since Kosten < 0, it is strictly greater than farbc.
                ungenutzt = 0
                For i = 1 To DesZahl
                    ' Inconsistent(jung) was taken from Gewinner2 for this descriptor, so it is
                    ' always a valid variant index other than Wahl.
                    ungenutzt = ungenutzt + CIM(i, Wahl(i), Gewinner(jung), Inconsistent(jung))
                Next i
                If farbc > 0 Then
                    s1 = "+"
                Else
                    s1 = ""
                End If
                s = s & "In summary, the assumption shows the impact score " &
                s1 & Str(farbc) & ". "

                If farbc < 0 Then
                    s = s & "So, the arguments contradicting this assumption are predominant."
                End If
                s = s & "<br><br><br>"
                ' Uses the same 1-to-10 element limit and the shared figure counter ffff as the
                ' consistent branch.
                If Z_Diag > 0 And Z_Diag < 11 Then
                    ffff = ffff + 1

                    B_Diag(0) = farbc
                    TabDiag(0)
                    s = s & T_Diag
                    s = s & "<b>Fig." & Str(ffff) & ":</b> Influences on the scenario element '"
                    s = s & DesName(Gewinner(jung)) & ": " & ZusName(Gewinner(jung), Wahl(Gewinner(jung))) & "'.<br><br><br>"
                End If
                s = s & "The balance of pro-s and con-s of the alternative " &
                    "assumption '" & ZusName(Gewinner(jung), Inconsistent(jung))
                If farbc > 0 Then
                    s = s & "' is more convincing. "
                Else
                    s = s & "' is more convincing. "
                End If

                ' Counts and then lists the positive influences on the stronger alternative. This
                ' gives the "pros" half of the sentence, and the negative ones below complete it.
                anz = 0
                For i = 1 To DesZahl
                    farbc = CIM(i, Wahl(i), Gewinner(jung), Inconsistent(jung))
                    If farbc > 0 Then anz = anz + 1
                Next
                If anz = 0 Then
                    s = s & "In this case, there are no pro-s and "
                Else
                    If anz = 1 Then
                        s = s & "In this case we see the pro:<br><ul>"
                    Else
                        s = s & "In this case we see the pro-s:<br><ul>"
                    End If

                    For i = 1 To DesZahl
                        farbc = CIM(i, Wahl(i), Gewinner(jung), Inconsistent(jung))
                        If farbc > 0 Then s = s & "<li>" & DesName(i) & ": " & ZusName(i, Wahl(i)) & " (weight " & Str(farbc) & ")</li>"
                    Next i
                    s = s & "</ul>"
                End If
                'Strings zusammenbauen
                anz = 0
                ' Counts the negative influences on the alternative. The result must follow the
                ' pros text, because "In this case, there are no pro-s and " expects "no con-s."
                ' or a con list.
                For i = 1 To DesZahl
                    farbc = CIM(i, Wahl(i), Gewinner(jung), Inconsistent(jung))
                    If farbc < 0 Then anz = anz + 1
                Next i
                If anz = 0 Then
                    s = s & "no con-s. "
                Else
                    If anz = 1 Then
                        s = s & "and the con:<br><ul>"
                    Else
                        s = s & "and the con-s:<br><ul>"
                    End If

                    For i = 1 To DesZahl
                        farbc = CIM(i, Wahl(i), Gewinner(jung), Inconsistent(jung))
                        If farbc < 0 Then s = s & "<li>" & DesName(i) & ": " & ZusName(i, Wahl(i)) & " (weight " & Str(farbc) & ")</li>"
                    Next i
                    s = s & "</ul>"
                End If

                If anz > 0 Then s = s & ""

                If ungenutzt > 0 Then
                    s1 = "+"
                Else
                    s1 = ""
                End If
                ' Because ungenutzt > farbc holds in this branch, the text can always state that
                ' the alternative is more plausible.
                s = s & "The impact score of the alternative assumption " &
                                     "amounts to " & s1 & Str(ungenutzt) &
                                     ". This makes the alternative assumption more plausible than the scenario assumption '" &
                                     ZusName(Gewinner(jung), Wahl(Gewinner(jung))) &
                                     "'. This scenario assumption is inconsistent, therefore.<br>"

                s = s & "<br>"


            End If
        Next 'zaehler

        'Tabelle2
        For i = 1 To DesZahl
            ' firm_i starts as the identity. It becomes a rank-to-descriptor map that is permuted
            ' together with Kosten.
            firm_i(i) = i
        Next i

        'Bubblesort
        Do
            nElemsExtern = False

            ' Bubble sort by descending Kosten, repeated until a pass makes no swap. It swaps
            ' Kosten and firm_i together, so afterwards Kosten(i) is the value of rank i,
            ' belonging to descriptor firm_i(i), not to descriptor i.
            For i = 1 To DesZahl - 1
                If Kosten(i) < Kosten(i + 1) Then
                    j = firm_i(i)
                    firm_i(i) = firm_i(i + 1)
                    firm_i(i + 1) = j
                    j = Kosten(i)
                    Kosten(i) = Kosten(i + 1)
                    Kosten(i + 1) = j
                    nElemsExtern = True
                End If
            Next i
        Loop Until nElemsExtern = False

        ' This text must follow the sort and the ergebnis/esonderfall flags. The list is
        ' introduced as sorted by descending firmness.
        s = s & "<br><b>Firmness of assumptions</b><br>" &
                    "In general the assumptions of a scenario are supported with unequal firmness. " &
                    "The degree of firmness can be expressed by the 'consistency value'. It measures the difference between the assumption's impact score and the impact score of the best alternative assumption. " &
                    "In the following list the descriptors are ranked in order of descending firmness"
        ' The parenthetical joins whichever skipped groups exist, for example "(descriptors free
        ' from influence and forced descriptors are skipped)".
        If ergebnis Or esonderfall Then
            s = s & " ("
            If ergebnis Then s = s & "descriptors free from influence "
            If ergebnis And esonderfall Then s = s & "and "
            If esonderfall Then s = s & "forced descriptors "
            If ergebnis Or esonderfall Then s = s & "are skipped)"
        End If

        s = s & ":<br><br><br><b>Tab. 2:</b> Firmness of descriptors<br><br>"

        s = s & "<table cellpadding=5>"
        s = s & "<tr>"
        s = s & "<td style='border-bottom:solid windowtext .5pt'>Descriptor</td>"
        s = s & "<td style='border-bottom:solid windowtext .5pt'>Assumption</td>"
        s = s & "<td style='border-bottom:solid windowtext .5pt'>Consistency value</td>"
        s = s & "</tr>"
        ' anz counts listed rows with consistency value 0. jung is reused to hold the smallest
        ' listed value, starting at 0.
        anz = 0
        jung = 0
        ' Rows use the sorted rank i for Kosten but firm_i(i) for names and filters. The filter
        ' drops single-variant, forced (under ForceFlag) and influence-free descriptors.
        For i = 1 To DesZahl
            If ZusZahl(firm_i(i)) > 1 And (ZWahl(firm_i(i)) = 0 Or Not ForceFlag) And Not feld(firm_i(i)) Then
                s = s & "<tr>"
                s = s & "<td>" & DesName(firm_i(i)) & "</td>"
                s = s & "<td>" & ZusName(firm_i(i), Wahl(firm_i(i))) & "</td>"
                s = s & "<td align='center'>" & Str(Kosten(i)) & "</td>"
                s = s & "</tr>"
                ' Example: listed values 3, 0 and -1 give anz = 1 and jung = -1.
                If Kosten(i) = 0 Then anz = anz + 1
                If Kosten(i) < jung Then jung = Kosten(i)
            End If
        Next i
        s = s & "<tr>"
        s = s & "<td style='border-top:solid windowtext .5pt'></td>"
        s = s & "<td style='border-top:solid windowtext .5pt'></td>"
        s = s & "<td style='border-top:solid windowtext .5pt'></td>"
        s = s & "</tr>"
        s = s & "</table><br>"

        ' idx still holds the inconsistent count from the start. The weak-support notes below rely
        ' on anz and jung from the Tab. 2 loop.
        If idx = 0 Then
            s = s & "<b>Conclusions:</b><br> The elements of the reported scenario constitute " &
                "a perfect set of mutual supporting assumptions. " &
                "The scenario can be assessed as beeing internal consistent, therefore. "
            ' With exactly one zero-valued descriptor, the same row filter plus Kosten = 0 picks
            ' out its single name.
            If anz = 1 Then
                s = s & "The support of the assumption of descriptor "
                For i = 1 To DesZahl
                    If (Kosten(i) = 0 And (ZWahl(firm_i(i)) = 0 Or Not ForceFlag)) And ZusZahl(firm_i(i)) > 1 And (Not feld(firm_i(i))) Then
                        s = s & "'" & DesName(firm_i(i)) & "'"
                    End If
                Next i
                s = s & " is pretty weak, however. " &
                "Unexpected interferences in this descriptor might be able to destabilize the scenario."
            End If
            ' Several zero-valued descriptors are joined with commas and a final " and ". jung is
            ' reset here as a position counter using the same separator rule as the intro list.
            If anz > 1 Then
                s = s & "The support of the assumptions of descriptors "
                jung = 0
                For i = 1 To DesZahl
                    If Kosten(i) = 0 And ZusZahl(firm_i(i)) > 1 And (ZWahl(firm_i(i)) = 0 Or Not ForceFlag) And Not feld(firm_i(i)) Then
                        jung = jung + 1
                        s = s & "'" & DesName(firm_i(i)) & "'"
                        If jung < anz - 1 Then s = s & ", "
                        If jung = anz - 1 Then s = s & " and "
                    End If
                Next i
                s = s & " is pretty weak, however. " &
                    "Unexpected interferences in these descriptors might be able to destabilize the scenario."
            End If
        Else
            s = s & "<b>Conclusions:</b><br> The scenario includes poorly backed assumptions. " &
                "That's why the construction of the scenario must be described as internal inconsistent. "
            ' jung = -1 means the lowest listed value is -1. Because every inconsistent descriptor
            ' passes the row filter, each of them then misses its best alternative by exactly 1.
            If idx = 1 Then
                s = s & "However, only one descriptor (" & DesName(Gewinner(1)) & ") is inconsistent"
                If jung = -1 Then s = s & " and moreover, the inconsistency is weak"
                s = s & ". On condition that the inconsistent assumption (" & ZusName(Gewinner(1), Wahl(Gewinner(1))) & ") is supported by an additional outside influence, the scenario might gain sufficient stability. "
          Else
                ' With several inconsistent descriptors, the reassuring sentence appears only when
                ' all of their gaps are exactly 1.
                If jung = -1 Then s = s & "However, the inconsistencies are weak. To make " &
                "allowances for the inevitable uncertainty of the cross-impact judgments the " &
                "scenario might come into consideration nevertheless."
            End If
        End If

        ' Closes the outer layout table opened at the top, which wraps the entire report.
        s = s & "</td></tr></table></html>"

        ' Assigning DocumentText makes the browser control render the finished HTML string in one
        ' step.
        frmKomment.webKomment.DocumentText = s

    End Sub

End Module
