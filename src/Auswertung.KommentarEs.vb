' Builds an HTML commentary on the current scenario and shows it in frmKomment's browser control.
' Scores come from CIM(x, a, j, y), summed over every descriptor x at its chosen alternative
' Wahl(x). For each descriptor j, the chosen alternative's total is compared with the best other
' alternative, and a negative margin in MinArr(j) marks the choice as weak. The margins drive a
' colored scenario table, one section per open descriptor listing its promoting and hindering
' impacts, a ranked margin table and a closing verdict. Before each optional diagram, G_Diag,
' P_Diag, B_Diag and Z_Diag are filled, TabDiag(0) is called and T_Diag is appended.
Partial Module Auswertung
    ''' <summary>
    ''' Expects DesZahl, ZusZahl, Wahl, ZWahl, CIM, Texte and the name arrays to be filled already,
    ''' with every Wahl(j) inside 1..ZusZahl(j).
    ''' </summary>
    Sub Kommentar_es()
        Dim i, j, x, Y, z, zz, r As Integer
        Dim Str1 As String
        Dim DiffFlag, TabExist, KeepFlag, Sub1 As Boolean
        Dim AltNr, Div, MaxImp As Integer
        ' Every local array is declared with upper bound 199, so at most 199 descriptors fit;
        ' index 0 stays unused because every loop starts at 1.
        Dim Best(199) As Integer
        Dim h, s, sz, sch As Integer
        Dim ImpArr(199), Reihenfolge(199) As Integer
        Dim keep, Imp, Imp0 As Integer
        Dim Quant(199) As Integer
        ' MinArr is indexed by descriptor until the sort near the end, and by rank afterwards.
        Dim MinArr(199) As Integer
        ' TabEx(j) marks descriptors that receive no impact at all.
        Dim TabEx(199) As Boolean

        frmKomment.Text = X_frmSchritt_Komm
        ' KeepFlag records that a forced descriptor was shown, and DiffFlag that a
        ' single-alternative descriptor was shown; both choose extra sentences after the scenario
        ' table.
        KeepFlag = False
        DiffFlag = False
        ' The outer table and cell opened here stay open until the closing markup appended just
        ' before the text is handed to the browser.
        Dim Rep As String = "<html><table><tr><td bgcolor='#408080'><font face='Arial' size='+1'><center><b>ScenarioWizard</b></center></font></td></tr><tr><td>"
        Rep += "<br><br>"
        Rep += "<center><b><font size='+1'>" & X_Report(1) & "</font></center></b><br><br>"
        ' Texte(0, 0) holds the general problem statement, and its heading is skipped when it is
        ' empty.
        If Texte(0, 0) <> "" Then
            Rep += "<b>" & X_PInfo & "</b><br>" 'Allgemeines Problemstatement
            Rep += Texte(0, 0) & "<br><br>"
        End If
        Dim TextExist As Boolean = False
        ' Descriptor descriptions sit in Texte(i, 0); the whole section appears only if at least
        ' one of them is non-empty.
        For i = 1 To DesZahl
            If Texte(i, 0) <> "" Then TextExist = True
        Next
        If TextExist Then
            Rep += "<b>" & X_Report(2) & "</b><br>"
            Rep += X_Report(3) & "<br><br>"
            For j = 1 To DesZahl
                ' A missing description is replaced by the placeholder X_Report(4), so every
                ' descriptor still gets a line.
                If Texte(j, 0) = "" Then
                    Str1 = X_Report(4)
                Else
                    Str1 = Texte(j, 0)
                End If
                Rep += "<i>" & X_Report(5) & " '" & DesName(j) & "': </i>" & Str1 & "<br><br>"
            Next
            Rep += "<br><b>" & X_Report(6) & "</b><br>"
        End If
        '*************************BASE TOTAL IMPACTS*******************************************
        For j = 1 To DesZahl
            ' The total for the chosen alternative sums the impacts of every descriptor's chosen
            ' alternative, including j's own row.
            Imp0 = 0
            For x = 1 To DesZahl
                Imp0 = Imp0 + CIM(x, Wahl(x), j, Wahl(j)) 'Base Direct Impact (nur aktuelle)
            Next
            ' Uses a sentinel below any reachable sum; because the test is a strict >, the first
            ' of several equally strong rivals wins.
            MaxImp = -30000  'greater than any possible difference
            For Y = 1 To ZusZahl(j)
                If Y <> Wahl(j) Then
                    Imp = 0
                    For x = 1 To DesZahl
                        Imp = Imp + CIM(x, Wahl(x), j, Y) 'Vergleich mit allen Alternativen für aktuelle Zielgrösse
                    Next
                    If Imp > MaxImp Then
                        MaxImp = Imp 'neue Differenz
                        Best(j) = Y 'beste Alt.
                        ' Example: the chosen total is 3 and the two rivals score 5 and 2, so
                        ' MaxImp is 5, Best(j) is that rival and MinArr(j) = 3 - 5 = -2. With a
                        ' single alternative the loop never enters, and MinArr(j) and Best(j) keep
                        ' their initial 0.
                        MinArr(j) = Imp0 - Imp 'Diff speichern
                    End If
                End If
            Next
        Next
        '*********************************************************************
        keep = 0
        For j = 1 To DesZahl
            ' A weak descriptor is counted only if it has a real choice and is not forced. ImpArr
            ' and Quant are filled in ascending j, and the weak sections below rely on that order.
            If MinArr(j) < 0 And (ZWahl(j) = 0 Or ForceFlag = False) And ZusZahl(j) > 1 Then
                keep = keep + 1
                ImpArr(keep) = j 'ImpArr- Nummer der weak Alt; Reihenfolge
                Quant(keep) = Best(j) 'Nummer der starken Alt bei ImpArr
            End If
        Next
        ' TabEx(j) stays True only if every alternative of every descriptor, j included, has zero
        ' impact on every alternative of j.
        For j = 1 To DesZahl
            TabExist = True
            For i = 1 To DesZahl
                For z = 1 To ZusZahl(i)
                    For zz = 1 To ZusZahl(j)
                        If CIM(i, z, j, zz) <> 0 Then TabExist = False
                    Next
                Next
            Next
            TabEx(j) = TabExist
        Next
        ' TabExist is reused here to mean that at least one descriptor has no impacts, which later
        ' adds a note to the margin table.
        TabExist = False
        For j = 1 To DesZahl
            If TabEx(j) Then TabExist = True
        Next
        Rep += X_Report(7)
        If keep = 0 Then
            Rep += X_Report(8)
        Else
            If keep = 1 Then Rep += X_Report(9) & DesName(ImpArr(1)) & X_Report(10)
            If keep > 1 Then
                Rep += X_Report(11)
                For j = 1 To keep
                    Rep += "'" & DesName(ImpArr(j)) & "'"
                    ' Joins the names; for example, with keep = 3 the output is 'A', 'B' followed
                    ' by the X_Report(12) connector and then 'C'.
                    If j < keep - 1 Then Rep += ", "
                    If j = keep - 1 Then Rep += X_Report(12)
                Next
                Rep += X_Report(13)
            End If
        End If
        Rep += "<br><br><b>" & X_Report(14) & "</b> "
        Rep += X_Report(15) & "<br><br><table border=1 cellpadding=4> "
        For j = 1 To DesZahl
            ' The cell color is decided in a fixed order: single alternative first, then forced
            ' (ZWahl > 0 with ForceFlag), then weak, then regular. A forced weak choice therefore
            ' gets the forced color.
            If ZusZahl(j) = 1 Then 'Gebundene alternative
                DiffFlag = True
                Rep += "<tr><td bgcolor='#DDDDDD'>" & DesName(j) & ":</td><td bgcolor='#FFFFD0'>" & ZusName(j, Wahl(j)) & "</td></tr>"
            Else
                If ZWahl(j) > 0 And ForceFlag Then
                    Rep += "<tr><td bgcolor='#DDDDDD'>" & DesName(j) & ":</td><td bgcolor='#B0E0E0'>" & ZusName(j, Wahl(j)) & "</td></tr>"
                    KeepFlag = True
                Else
                    If MinArr(j) < 0 Then 'weak alt
                        Rep += "<tr><td bgcolor='#DDDDDD'>" & DesName(j) & ":</td><td bgcolor='#F0C0B0'>" & ZusName(j, Wahl(j)) & "</td></tr>"
                    Else 'starke Alt.
                        Rep += "<tr><td bgcolor='#DDDDDD'>" & DesName(j) & ":</td><td bgcolor='#EEEEEE'>" & ZusName(j, Wahl(j)) & "</td></tr>"
                    End If
                End If
            End If
        Next
        Rep += "</table><br>"
        Rep += X_Report(16)
        ' EssayFlag only inserts an extra fragment before the sentence-ending period.
        If EssayFlag = True Then Rep += X_Report(17)
        Rep += ". "
        If KeepFlag Then Rep += X_Report(18)
        ' The sentence about single-alternative descriptors is worded differently when forced
        ' descriptors were also shown.
        If DiffFlag Then
            If KeepFlag Then
                Rep += X_Report(19)
            Else
                Rep += X_Report(20)
            End If
        End If
        Rep += "<br><br>"
        Dim c1 As Boolean
        ' h numbers the diagrams across both branches below, and s steps through ImpArr one weak
        ' descriptor at a time.
        h = 0
        s = 0
        For j = 1 To DesZahl 'Generierung Impact Kommentar 
            ' Non-weak descriptors with a real, unforced choice get the full explanation here.
            ' Weak, unforced ones fall to the ElseIf branch, and all others get no section.
            If MinArr(j) >= 0 Then 'für Nicht-Weak-Alternatives 
                If ZusZahl(j) > 1 And (ZWahl(j) = 0 Or ForceFlag = False) Then 'verschiedene Alternativen für das Ziel            
                    Rep += "<br><b>" & X_Report(5) & " '" & DesName(j) & "'</b><br>"
                    TextExist = False
                    For i = 1 To DesZahl
                        If Texte(i, j) <> "" Then TextExist = True
                    Next
                    If TextExist Then
                        Rep += X_Report(21) & DesName(j) & X_Report(22) & "<br><br>"
                        For i = 1 To DesZahl
                            c1 = False
                            For sz = 1 To ZusZahl(j)
                                ' c1 is set when descriptor i's chosen alternative affects any
                                ' alternative of j; only then is its impact text (or the
                                ' placeholder) listed.
                                If CIM(i, Wahl(i), j, sz) <> 0 Then c1 = True
                            Next
                            If Texte(i, j) = "" Then
                                Str1 = X_Report(4)
                            Else
                                Str1 = Texte(i, j)
                            End If
                            If c1 Then
                                Rep += "<i>" & X_Report(23) & DesName(i) & "': </i>" & Str1 & "<br><br>"
                            End If
                        Next
                    End If
                    ' A descriptor with no incoming impacts gets one short sentence instead of the
                    ' impact lists and diagram.
                    If TabEx(j) Then
                        Rep += X_Report(24) & DesName(j) & X_Report(25) & ZusName(j, Wahl(j)) & X_Report(26) & " <br>"
                    Else
                        Rep += X_Report(21) & DesName(j)
                        Rep += X_Report(28) & ZusName(j, Wahl(j))
                        ' Positive impacts occupy diagram slots 1..sch, in ascending descriptor
                        ' order.
                        Div = 0 'Order the positive impacts
                        For x = 1 To DesZahl
                            If CIM(x, Wahl(x), j, Wahl(j)) > 0 Then 'positive impacts: store for the selected alternative
                                Div = Div + 1
                                G_Diag(Div) = x
                                P_Diag(Div) = 1  'flag- positiv
                                B_Diag(Div) = CIM(x, Wahl(x), j, Wahl(j))
                            End If
                        Next
                        sch = Div 'Anzahl positiver Impacts
                        If Div = 0 Then Rep += X_Report(29)
                        If Div = 1 Then Rep += X_Report(30) + "<br><ul>"
                        If Div > 1 Then Rep += X_Report(31) + "<br><ul>"
                        For x = 1 To DesZahl
                            Imp0 = CIM(x, Wahl(x), j, Wahl(j))
                            If Imp0 > 0 Then Rep += "<li>" & DesName(x) & ": " & ZusName(x, Wahl(x)) & X_Report(32) & Str(Imp0) & ") </li>"
                        Next
                        If Div > 0 Then Rep += "</ul>"
                        ' Negative impacts go after the positives, starting at slot sch + 1. For
                        ' example, 2 positives and 1 negative fill slots 1 and 2 with +1 flags and
                        ' slot 3 with -1, giving Z_Diag = 3. G_Diag(0) carries the descriptor for
                        ' the title.
                        Div = 0 'negative impacts
                        For x = 1 To DesZahl
                            Imp0 = CIM(x, Wahl(x), j, Wahl(j))
                            If Imp0 < 0 Then
                                Div = Div + 1
                                G_Diag(sch + Div) = x
                                P_Diag(sch + Div) = -1
                                B_Diag(sch + Div) = CIM(x, Wahl(x), j, Wahl(j))
                            End If
                        Next
                        Z_Diag = sch + Div
                        G_Diag(0) = j 'für Titel
                        If Div = 0 Then Rep += X_Report(33)
                        If Div = 1 Then Rep += X_Report(34) & "<br><ul>"
                        If Div > 1 Then Rep += X_Report(35) & "<br><ul>"
                        For x = 1 To DesZahl
                            Imp0 = CIM(x, Wahl(x), j, Wahl(j))
                            If Imp0 < 0 Then Rep += "<li>" & DesName(x) & ": " & ZusName(x, Wahl(x)) & X_Report(32) & Str(Imp0) & ")</li>"
                        Next
                        If Div > 0 Then Rep += "</ul>"
                        Imp0 = 0
                        For x = 1 To DesZahl
                            Imp0 = Imp0 + CIM(x, Wahl(x), j, Wahl(j))
                        Next
                        ' Str() reserves a leading space for non-negative numbers and prints its
                        ' own minus sign for negatives; "+" is added only for a positive total,
                        ' and zero gets no sign.
                        If Imp0 > 0 Then Str1 = "+" Else Str1 = ""
                        Rep += X_Report(36) & Str1 & Str(Imp0) & ". "
                        If Imp0 > 0 Then Rep += X_Report(37)
                        ' A diagram appears only for 1 to 10 non-zero impacts. B_Diag(0) receives
                        ' the total before TabDiag(0) is called, and T_Diag is appended right
                        ' after the call.
                        If Z_Diag > 0 And Z_Diag < 11 Then
                            h = h + 1
                            B_Diag(0) = Imp0
                            TabDiag(0)
                            Rep += "<br><br><br>" & T_Diag
                            Rep += "<b>" & X_Report(38) & Str(h) & ":</b> " & X_Report(39)
                            Rep += DesName(j) & ": " & ZusName(j, Wahl(j)) & "'" & X_Report(40) & ".<br><br><br>"
                        End If
                        ' The wording depends on whether there is exactly one rival alternative or
                        ' several.
                        If ZusZahl(j) = 2 Then Rep += X_Report(42) & "<br>" Else Rep += X_Report(43) & "<br>"
                        For z = 1 To ZusZahl(j)
                            If z <> Wahl(j) Then 'Vorteile der anderen Alternative gegenüber der beantworteten
                                ' For each rival z, Div counts the chosen alternatives that
                                ' promote z, and Imp sums all of their impacts on z for the
                                ' summary.
                                Div = 0
                                Imp = 0 'Summe der Impacts
                                For x = 1 To DesZahl
                                    If CIM(x, Wahl(x), j, z) > 0 Then Div = Div + 1
                                    Imp = Imp + CIM(x, Wahl(x), j, z)
                                Next
                                If Div = 0 Then
                                    Rep += "<br>" & X_Report(44) & ZusName(j, z) & X_Report(45)
                                Else
                                    Rep += "<br>" & X_Report(44) & ZusName(j, z)
                                    If Div = 1 Then
                                        Rep += X_Report(46) + "<br><ul>"
                                    Else
                                        Rep += X_Report(47) + "<br><ul>"
                                    End If
                                End If
                                For x = 1 To DesZahl
                                    Imp0 = CIM(x, Wahl(x), j, z)
                                    If Imp0 > 0 Then Rep += "<li>" & DesName(x) & ": " & ZusName(x, Wahl(x)) & X_Report(32) & Str(Imp0) & ")</li>"
                                Next
                                If Div > 0 Then Rep += "</ul>"
                                ' Div is recounted for the hindering impacts; each </ul> is
                                ' written only when the matching list was opened.
                                Div = 0
                                For x = 1 To DesZahl
                                    If CIM(x, Wahl(x), j, z) < 0 Then Div = Div + 1
                                Next
                                If Div = 0 Then
                                    Rep += X_Report(48)
                                Else
                                    If Div = 1 Then
                                        Rep += X_Report(49) + "<br><ul>"
                                    Else
                                        Rep += X_Report(50) + "<br><ul>"
                                    End If
                                    For x = 1 To DesZahl
                                        Imp0 = CIM(x, Wahl(x), j, z)
                                        If Imp0 < 0 Then Rep += "<li>" & DesName(x) & ": " & ZusName(x, Wahl(x)) & X_Report(32) & Str(Imp0) & ")</li>"
                                    Next
                                End If
                                If Div > 0 Then Rep += "</ul>"
                                ' Trim removes the leading space that Str() puts before a
                                ' non-negative sum.
                                Rep += X_Report(51) & Trim(Str(Imp)) & X_Report(52) 'Zusammenfassung 
                                ' Div becomes the index of the last rival. For example, ZusZahl =
                                ' 3 and Wahl = 3 give Div = 2, so on the last descriptor no break
                                ' follows the rival z = 2.
                                Div = ZusZahl(j)
                                If Wahl(j) = ZusZahl(j) Then Div = Div - 1
                                If j < DesZahl Or z < Div Then Rep += "<br>"
                            End If
                        Next
                        Rep += "<br>"
                        If ZusZahl(j) = 2 Then Rep += X_Report(53) Else Rep += X_Report(54)
                        Rep += ZusName(j, Wahl(j)) & X_Report(55) & "<br>"
                    End If
                    Rep += "<br>"
                End If 'Ende für verschiedene Alternativen
            ElseIf ZWahl(j) = 0 Or ForceFlag = False Then 'für weak-Alternative
                s = s + 1
                Rep += "<br><b>" & X_Report(5) & " '" & DesName(ImpArr(s)) & "'</b><br>"
                TextExist = False
                For sz = 1 To DesZahl
                    If Texte(sz, j) <> "" Then TextExist = True
                Next
                If TextExist Then
                    Rep += X_Report(21) & DesName(ImpArr(s)) & X_Report(22) & "<br><br>"
                    For sz = 1 To DesZahl
                        c1 = False
                        For sch = 1 To ZusZahl(ImpArr(s))
                            If CIM(sz, Wahl(sz), ImpArr(s), sch) <> 0 Then c1 = True
                        Next
                        If Texte(sz, j) = "" Then
                            Str1 = X_Report(4)
                        Else
                            Str1 = Texte(sz, ImpArr(s))
                        End If
                        If c1 Then Rep += "<i>" & X_Report(23) & DesName(sz) & "': </i>" & Str1 & "<br><br>"
                    Next
                End If
                Rep += X_Report(21) & DesName(ImpArr(s))
                Rep += X_Report(28) & ZusName(ImpArr(s), Wahl(ImpArr(s)))
                ' Fills the diagram slots exactly as in the non-weak branch: positives first, then
                ' negatives after slot sch.
                Div = 0
                For sz = 1 To DesZahl
                    If CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s))) > 0 Then 'positive impacts: store for the selected alternative
                        Div = Div + 1
                        G_Diag(Div) = sz
                        P_Diag(Div) = 1 'Flag für Positive
                        B_Diag(Div) = CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s)))
                    End If
                Next
                sch = Div 'Number of positive impacts
                If Div = 0 Then Rep += X_Report(29)
                If Div = 1 Then Rep += X_Report(30) + "<br><ul>"
                If Div > 1 Then Rep += X_Report(31) + "<br><ul>"
                For sz = 1 To DesZahl
                    Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s)))
                    If Imp0 > 0 Then Rep += "<li>" & DesName(sz) & ": " & ZusName(sz, Wahl(sz)) & X_Report(32) & Str(Imp0) & ")</li>"
                Next
                If Div > 0 Then Rep += "</ul>"
                Div = 0 'negative impacts
                For sz = 1 To DesZahl
                    Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s)))
                    If Imp0 < 0 Then
                        Div = Div + 1
                        G_Diag(sch + Div) = sz
                        P_Diag(sch + Div) = -1
                        B_Diag(sch + Div) = CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s)))
                    End If
                Next
                Z_Diag = sch + Div 'Number of non-zero impacts
                G_Diag(0) = ImpArr(s)
                If Div = 0 Then Rep += X_Report(33)
                If Div = 1 Then Rep += X_Report(34) & "<br><ul>"
                If Div > 1 Then Rep += X_Report(35) & "<br><ul>"
                For sz = 1 To DesZahl
                    Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s)))
                    If Imp0 < 0 Then Rep += "<li>" & DesName(sz) & ": " & ZusName(sz, Wahl(sz)) & X_Report(32) & Str(Imp0) & ")</li>"
                Next
                If Div > 0 Then Rep += "</ul>"
                Imp0 = 0
                For sz = 1 To DesZahl
                    Imp0 = Imp0 + CIM(sz, Wahl(sz), ImpArr(s), Wahl(ImpArr(s)))
                Next
                ' Imp is the total of the strongest rival Quant(s); since MinArr was negative, it
                ' exceeds Imp0. For example, Imp0 = 3 and Imp = 5 give the -2 margin.
                Imp = 0
                For sz = 1 To DesZahl 'Vergleich der weak Alt. gegen Vorzugs-alt.
                    Imp = Imp + CIM(sz, Wahl(sz), ImpArr(s), Quant(s))
                Next
                If Imp0 > 0 Then Str1 = "+" Else Str1 = ""
                Rep += X_Report(36) & Str1 & Str(Imp0) & ". "
                ' A negative total for the chosen alternative adds one more sentence.
                If Imp0 < 0 Then Rep += X_Report(63)
                Rep += "<br><br><br>"
                If Z_Diag > 0 And Z_Diag < 11 Then
                    h = h + 1
                    B_Diag(0) = Imp0
                    TabDiag(0)
                    Rep += T_Diag
                    Rep += "<b>" & X_Report(38) & Str(h) & ":</b>" & X_Report(39)
                    Rep += DesName(ImpArr(s)) & ": " & ZusName(ImpArr(s), Wahl(ImpArr(s))) & "'" & X_Report(40) & ".<br><br><br>"
                End If
                ' Imp0 still holds the chosen alternative's total at this point, and it selects
                ' the wording of the comparison with the rival.
                Rep += X_Report(64) & ZusName(ImpArr(s), Quant(s))
                If Imp0 > 0 Then Rep += X_Report(65) Else Rep += X_Report(66)
                Div = 0
                For sz = 1 To DesZahl
                    Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Quant(s))
                    If Imp0 > 0 Then Div = Div + 1
                Next
                If Div = 0 Then
                    Rep += X_Report(67)
                Else
                    If Div = 1 Then Rep += X_Report(68) & "<br><ul>" Else Rep += X_Report(69) & "<br><ul>"
                    For sz = 1 To DesZahl
                        Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Quant(s))
                        If Imp0 > 0 Then Rep += "<li>" & DesName(sz) & ": " & ZusName(sz, Wahl(sz)) & X_Report(32) & Str(Imp0) & ")</li>"
                    Next
                    Rep += "</ul>"
                End If
                ' Hindering impacts on the rival are counted in r, so Div keeps the count of
                ' promoting ones for the check after both lists.
                r = 0 'competitive disadvantages
                For sz = 1 To DesZahl
                    Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Quant(s))
                    If Imp0 < 0 Then r = r + 1
                Next
                If r = 0 Then
                    Rep += X_Report(70)
                Else
                    If r = 1 Then Rep += X_Report(71) & "<br><ul>" Else Rep += X_Report(72) & "<br><ul>"
                    For sz = 1 To DesZahl
                        Imp0 = CIM(sz, Wahl(sz), ImpArr(s), Quant(s))
                        If Imp0 < 0 Then Rep += "<li>" & DesName(sz) & ": " & ZusName(sz, Wahl(sz)) & X_Report(32) & Str(Imp0) & ")</li>"
                    Next
                    Rep += "</ul>"
                End If
                ' The bridging sentence appears only if at least one of the two rival lists was
                ' printed.
                If Div > 0 Or r > 0 Then Rep += X_Report(27)
                If Imp > 0 Then Str1 = "+" Else Str1 = ""
                ' The summary shows the rival's own total, not the margin against the chosen
                ' alternative.
                Rep += X_Report(73) & Str1 & Str(Imp) & X_Report(74) 'Zusammenfassung
                Rep += ZusName(ImpArr(s), Wahl(ImpArr(s))) & X_Report(75) & "<br>"
                Rep += "<br>"
            End If 'Ende für weak-Alternative
        Next
        For j = 1 To DesZahl
            Reihenfolge(j) = j
        Next
        ' Bubble sort, descending by margin, that moves Reihenfolge along and repeats passes until
        ' a pass makes no swap. For example, MinArr 1..3 = -2, 0, 3 becomes 3, 0, -2 with
        ' Reihenfolge 3, 2, 1. From here on, MinArr(j) belongs to descriptor Reihenfolge(j).
        Do 'sorting
            Sub1 = False 'Variable für Schleifen-Abbruch
            For j = 1 To DesZahl - 1
                If MinArr(j) < MinArr(j + 1) Then
                    Sub1 = True
                    AltNr = Reihenfolge(j)
                    Reihenfolge(j) = Reihenfolge(j + 1)
                    Reihenfolge(j + 1) = AltNr
                    AltNr = MinArr(j)
                    MinArr(j) = MinArr(j + 1)
                    MinArr(j + 1) = AltNr
                End If
            Next
        Loop While Sub1
        Rep += "<br><b>" & X_Report(76) & "</b><br>" 'Entscheidungsmatrix
        Rep += X_Report(77)
        ' The parenthetical note mentions omitted descriptors without impacts, forced descriptors,
        ' or both, joined by the X_Report(12) connector.
        If TabExist Or KeepFlag Then Rep += " ("
        If TabExist Then Rep += X_Report(78)
        If TabExist And KeepFlag Then Rep += X_Report(12)
        If KeepFlag Then Rep += X_Report(79)
        If TabExist Or KeepFlag Then Rep += X_Report(80)
        Rep += ":<br><br><b>" & X_Report(81) & "</b>" & X_Report(82) & "<br><br>"
        Rep += "<table cellpadding=5><tr><td style='border-bottom:solid windowtext .5pt'>" & X_Report(5) & "</td>"
        Rep += "<td style='border-bottom:solid windowtext .5pt'>" & X_Report(83) & "</td>"
        Rep += "<td style='border-bottom:solid windowtext .5pt'>" & X_Report(84) & "</td></tr>"
        ' x counts the shown rows whose margin is exactly 0, and zz tracks the smallest shown
        ' margin; zz starts at 0, so it stays 0 when no shown margin is negative.
        x = 0
        zz = 0
        For j = 1 To DesZahl
            ' A row is shown only for a descriptor with a real, unforced choice that receives
            ' impacts; margins are read by rank position j.
            If ZusZahl(Reihenfolge(j)) > 1 And (ZWahl(Reihenfolge(j)) = 0 Or ForceFlag = False) And TabEx(Reihenfolge(j)) = False Then
                Rep += "<tr><td>" & DesName(Reihenfolge(j)) & "</td><td>" & ZusName(Reihenfolge(j), Wahl(Reihenfolge(j))) & "</td><td align='center'>" & Str(MinArr(j)) & "</td></tr>"
                If MinArr(j) = 0 Then x = x + 1
                If MinArr(j) < zz Then zz = MinArr(j)
            End If
        Next
        Rep += "<tr><td style='border-top:solid windowtext .5pt'></td><td style='border-top:solid windowtext .5pt'></td><td style='border-top:solid windowtext .5pt'></td></tr>"
        Rep += "</table><br>"
        '*************************************************************************

        If keep = 0 Then
            Rep += "<b>" & X_Report(85) & "</b><br>"
            Rep += X_Report(86)
            If x = 1 Then
                Rep += X_Report(21)
                For j = 1 To DesZahl
                    ' Repeats the row filter together with the zero-margin test, so exactly the x
                    ' descriptors counted above are named.
                    If MinArr(j) = 0 And (ZWahl(Reihenfolge(j)) = 0 Or ForceFlag = False) And ZusZahl(Reihenfolge(j)) > 1 And (TabEx(Reihenfolge(j)) = False) Then
                        Rep += "'" & DesName(Reihenfolge(j)) & "'"
                    End If
                Next
                Rep += X_Report(87)
            End If
            If x > 1 Then
                Rep += X_Report(88)
                Y = 0
                For j = 1 To DesZahl
                    If MinArr(j) = 0 And (ZWahl(Reihenfolge(j)) = 0 Or ForceFlag = False) And ZusZahl(Reihenfolge(j)) > 1 And (TabEx(Reihenfolge(j)) = False) Then
                        Y = Y + 1
                        Rep += "'" & DesName(Reihenfolge(j)) & "'"
                        ' Y numbers the names as they are written, so the separators follow the
                        ' same comma-then-connector pattern as the weak list earlier.
                        If Y < x - 1 Then Rep += ", "
                        If Y = x - 1 Then Rep += X_Report(12)
                    End If
                Next
                Rep += X_Report(89)
            End If
        Else
            Rep += "<b>" & X_Report(85) & "</b><br>"
            Rep += X_Report(90)
            ' With exactly one weak descriptor the verdict names it and its chosen alternative.
            If keep = 1 Then
                Rep += X_Report(91) & DesName(ImpArr(1)) & ")"
                ' The extra sentence is added only when the smallest shown margin is exactly -1.
                If zz = -1 Then Rep += X_Report(92)
                Rep += X_Report(93) & ZusName(ImpArr(1), Wahl(ImpArr(1))) & X_Report(94)
            Else
                If zz = -1 Then Rep += X_Report(95)
            End If
        End If
        ' Closes the cell and table opened at the start of the HTML.
        Rep += "</td></tr></table></html>"
        ' Hands the finished HTML string to the form's browser control by assigning DocumentText.
        frmKomment.webKomment.DocumentText = Rep
    End Sub

End Module
