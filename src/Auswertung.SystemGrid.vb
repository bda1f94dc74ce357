' Builds the descriptor analyses from the cross-impact matrix CIM, which is indexed as
' (influencing descriptor, its state, influenced descriptor, its state). One routine averages
' absolute impacts into active and passive sums per descriptor and plots them on frmGrafik with a
' legend. Two routines fill gList with scenario weights: either from how many descriptor states
' the scenarios share with each other, or from how often each scenario is the closest match to an
' enumerated state combination. The last routine writes four linked HTML pages into SystemPfad and
' shows a frameset over them in frmKomment. Scenario strings in SznList hold the state digit of
' descriptor K at character 2*K, and that layout is read throughout.
Partial Module Auswertung
    ''' <summary>
    ''' Plots each descriptor at x = passive sum (MJ) and y = active sum (MI), with one shared scale
    ''' for both axes; MI and MJ have room for descriptor indices up to 199.
    ''' </summary>
    Public Sub SystemGrid()

        Dim i As Integer

        ' Dimensionierungen

        Dim MI(199) As Single
        Dim MJ(199) As Single
        Dim swidth, sheight, x, y As Integer
        Dim Width, Height As Integer
        Dim Z1 As System.Drawing.Graphics
        Dim Pen1 As New System.Drawing.Pen(System.Drawing.Color.Black)

        ' Fensterkonstanten festlegen

        Z1 = frmGrafik.CreateGraphics
        Dim AFont As System.Drawing.Font = frmGrafik.Font
        frmGrafik.Text = frmMain.mnuSystemGrid.Text & " " & CIMDateiName
        Z1.Clear(System.Drawing.Color.White)
        Dim Black1 As System.Drawing.Brush = System.Drawing.Brushes.Black

        ' Dimensionierung

        Dim Wert As Single
        Dim MaxWert As Single = 0
        Dim Ii, Ji As Integer
        Dim M As Integer
        Dim Wert1 As Single

        ' Each pair term is the sum of |CIM| over all state combinations divided by their count,
        ' e.g. 2 states for Ii and 3 for Ji gives 6 values summed and divided by 6; the pair Ji =
        ' Ii is included.
        For Ii = 1 To DesZahl
            Wert = 0
            For Ji = 1 To DesZahl
                Wert1 = 0
                For I = 1 To ZusZahl(Ii)
                    For M = 1 To ZusZahl(Ji)
                        Wert1 = Wert1 + Math.Abs(CIM(Ii, I, Ji, M))
                    Next M
                Next I
                Wert = Wert + Wert1 / (ZusZahl(Ii) * ZusZahl(Ji))
            Next Ji
            MI(Ii) = Wert
            If Wert > MaxWert Then MaxWert = Wert
            Wert = 0
            ' The second pass swaps the roles so that Ii is the influenced descriptor, which gives
            ' its passive sum.
            For Ji = 1 To DesZahl
                Wert1 = 0
                For I = 1 To ZusZahl(Ii)
                    For M = 1 To ZusZahl(Ji)
                        Wert1 = Wert1 + Math.Abs(CIM(Ji, M, Ii, I))
                    Next M
                Next I
                Wert = Wert + Wert1 / (ZusZahl(Ii) * ZusZahl(Ji))
            Next Ji
            MJ(Ii) = Wert
            ' A single maximum over both sums keeps the x and y scales identical, so the diagonal
            ' of the grid means equal activity and passivity.
            If Wert > MaxWert Then MaxWert = Wert
        Next Ii

        ' 5% headroom keeps the largest point off the border, e.g. 20 becomes 21.
        MaxWert = 1.05 * MaxWert

        ' Achsen einzeichnen
        swidth = frmGrafik.Height
        sheight = frmGrafik.Height
        ' Every frame measure is derived from the form height, e.g. 600 gives a frame at (60, 30)
        ' that is 510 wide and 480 high. Its bottom edge is 0.85*sheight and its right edge is
        ' 0.95*swidth, which the tick code reuses.
        x = 0.1 * swidth
        y = 0.05 * sheight
        Width = 0.85 * swidth
        Height = 0.8 * sheight
        Z1.DrawRectangle(Pen1, x, y, Width, Height)

        ' Achsenbeschriftung

        Dim Schritt As Single = 1
        ' Picks the tick step from the scaled maximum, e.g. MaxWert 21 is at least 14 but below
        ' 35, so the step is 5. Above 350 the step stays at 50.
        If MaxWert >= 7 Then Schritt = 2
        If MaxWert >= 7 * 2 Then Schritt = 5
        If MaxWert >= 7 * 5 Then Schritt = 10
        If MaxWert >= 7 * 10 Then Schritt = 25
        If MaxWert >= 7 * 25 Then Schritt = 50

        ' Number of whole steps below MaxWert, e.g. Int(21/5) = 4 ticks at 5, 10, 15 and 20; a
        ' maximum below the step draws none.
        Dim Anzahl As Integer = Int(MaxWert / Schritt)
        Dim I_Strich As String
        Dim Breite, BHoehe As Single
        Dim swidth1, sheight1 As Integer
        For Ii = 1 To Anzahl
            I_Strich = Format(Schritt * Ii, "##0")
            Breite = Z1.MeasureString(I_Strich, AFont).Width
            ' Maps the tick value linearly from 0..MaxWert onto the frame width, then draws short
            ' marks inward from the top and bottom edges and centres the label below.
            swidth1 = 0.1 * swidth + 0.85 * swidth * Schritt * Ii / MaxWert
            sheight1 = 0.05 * sheight
            Z1.DrawLine(Pen1, swidth1, sheight1, swidth1, sheight1 + 10)
            sheight1 = 0.85 * sheight
            Z1.DrawLine(Pen1, swidth1, sheight1, swidth1, sheight1 - 10)
            Z1.DrawString(I_Strich, AFont, Black1, swidth1 - Breite / 2, sheight1 + 5)
            swidth1 = 0.1 * swidth
            ' The y mapping runs bottom-up, so value 0 sits on the bottom edge and MaxWert on the
            ' top edge; marks go on the left and right edges.
            sheight1 = 0.85 * sheight - 0.8 * sheight * Schritt * Ii / MaxWert
            Z1.DrawLine(Pen1, swidth1, sheight1, swidth1 + 10, sheight1)
            Z1.DrawString(I_Strich, AFont, Black1, swidth1 - Breite - 5, sheight1 - Z1.MeasureString(I_Strich, AFont).Height / 2)
            swidth1 = 0.95 * swidth
            Z1.DrawLine(Pen1, swidth1, sheight1, swidth1 - 10, sheight1)
        Next Ii

        Dim K_Text As String

        ' The passive label is centred under the x axis, and the active label is placed above the
        ' frame at its left edge.
        K_Text = X_SystemGrid_Passive
        Breite = Z1.MeasureString(K_Text, AFont).Width
        swidth1 = 0.1 * swidth + Width / 2 - Breite / 2
        sheight1 = 0.9 * sheight
        Z1.DrawString(K_Text, AFont, Black1, swidth1, sheight1)

        K_Text = X_SystemGrid_Active
        swidth1 = 0.1 * swidth
        sheight1 = 0.01 * sheight
        Z1.DrawString(K_Text, AFont, Black1, swidth1, sheight1)

        ' Each short name is centred on its (passive, active) point using the measured text size.
        For Ii = 1 To DesZahl
            swidth1 = 0.1 * swidth + 0.85 * swidth * MJ(Ii) / MaxWert
            sheight1 = 0.85 * sheight - 0.8 * sheight * MI(Ii) / MaxWert
            K_Text = DesNameK(Ii)
            Breite = Z1.MeasureString(K_Text, AFont).Width
            BHoehe = Z1.MeasureString(K_Text, AFont).Height
            Z1.DrawString(K_Text, AFont, Black1, swidth1 - Breite / 2, sheight1 - BHoehe / 2)
        Next Ii

        ' Deskriptorennamen ausgeben

        swidth1 = swidth
        Dim Abstand As Integer
        Dim Groesse As System.Drawing.SizeF
        ' The legend column starts at x = swidth, right of the frame's right edge at 0.95*swidth,
        ' and lists one row per descriptor starting at the frame's top.
        sheight1 = 0.05 * sheight
        ' Groesse is measured once with the starting font, so the later steps shrink the row
        ' spacing only through the factors 1.2, 1.2, 1.1, 1.0 and 1.0.
        Groesse = Z1.MeasureString("Ay", AFont)
        Abstand = 1.2 * Groesse.Height
        ' When the rows would exceed the form height, the font shrinks by up to four points below
        ' SGrad. It is stored on frmGrafik, so it stays in effect after this call.
        If DesZahl * Abstand > sheight Then
            frmGrafik.Font = New System.Drawing.Font("Arial", SGrad - 1, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            AFont = frmGrafik.Font
            Abstand = 1.2 * Groesse.Height
        End If
        If DesZahl * Abstand > sheight Then
            frmGrafik.Font = New System.Drawing.Font("Arial", SGrad - 2, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            AFont = frmGrafik.Font
            Abstand = 1.1 * Groesse.Height
        End If
        If DesZahl * Abstand > sheight Then
            frmGrafik.Font = New System.Drawing.Font("Arial", SGrad - 3, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            AFont = frmGrafik.Font
            Abstand = 1.0 * Groesse.Height
        End If
        If DesZahl * Abstand > sheight Then
            frmGrafik.Font = New System.Drawing.Font("Arial", SGrad - 4, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            AFont = frmGrafik.Font
            Abstand = 1.0 * Groesse.Height
        End If

        Dim Breite1 As Single = 0
        ' The first pass draws the short names and records the widest in Breite1, which sets where
        ' the second column starts.
        For Ii = 1 To DesZahl
            K_Text = DesNameK(Ii)
            Breite = Z1.MeasureString(K_Text, AFont).Width
            If Breite > Breite1 Then Breite1 = Breite
            Z1.DrawString(K_Text, AFont, Black1, swidth1, sheight1)
            sheight1 = sheight1 + Abstand
        Next Ii

        Dim Breite2 As Single = 0
        sheight1 = 0.05 * sheight
        ' The second pass draws ": " and the full name for each row, level with its short name,
        ' and records the widest in Breite2.
        For Ii = 1 To DesZahl
            K_Text = ":  " & DesName(Ii)
            Breite = Z1.MeasureString(K_Text, AFont).Width
            If Breite > Breite2 Then Breite2 = Breite
            Z1.DrawString(K_Text, AFont, Black1, swidth1 + Breite1, sheight1)
            sheight1 = sheight1 + Abstand
        Next Ii
        ' The form is only narrowed to the end of the legend plus 15 pixels, never widened.
        Breite1 = swidth1 + Breite1 + Breite2 + 15
        If frmGrafik.Width > Breite1 Then frmGrafik.Width = Breite1
        Pen1.Dispose()
        Z1.Dispose()

    End Sub

    ''' <summary>
    ''' Weights each scenario inversely to its similarity with all the others and scales the weights
    ''' to a total of about 1000. For example, row sums of 2, 4 and 4 give inverses 0.5, 0.25 and
    ''' 0.25, which become 500, 250 and 250.
    ''' </summary>
    Public Sub Raumgewichte_Test()
        ' Q: Diplomarbeit, Kiel 1990, Seite 76 f.

        Dim I, J, K As Integer
        Dim Gemeinsam As Integer
        Dim Hohe_n, Hohe_um_ein_Prozent As Single
        ' aij is freshly allocated, so every cell starts at 0 and the diagonal adds nothing to a
        ' row sum.
        Dim aij(SznZahl, SznZahl) As Integer
        ReDim gList(SznZahl)

        For I = 1 To SznZahl - 1
            aij(I, I) = 0
            For J = I + 1 To SznZahl
                Gemeinsam = 0
                For K = 1 To DesZahl
                    ' Counts descriptors whose state character at position 2*K is the same in both
                    ' scenarios; the matrix is symmetric, so each pair is computed once.
                    If Mid(SznList(I), 2 * K, 1) = Mid(SznList(J), 2 * K, 1) Then Gemeinsam = Gemeinsam + 1
                Next K
                aij(I, J) = Gemeinsam
                aij(J, I) = Gemeinsam
            Next J
        Next I

        ' Ein Prozent auf jede Zeile verteilen und dann relativieren

        Hohe_um_ein_Prozent = 0
        For I = 1 To SznZahl
            Hohe_n = 0
            For J = 1 To SznZahl
                Hohe_n = Hohe_n + aij(I, J)
            Next J
            ' A scenario sharing many states with the others gets a larger row sum and therefore a
            ' smaller weight.
            gList(I) = 1 / Hohe_n
            Hohe_um_ein_Prozent = Hohe_um_ein_Prozent + gList(I)
        Next I

        For I = 1 To SznZahl
            ' Scales each weight by its share of the total times 1000, and rounds half up through
            ' Int(x + 0.5).
            gList(I) = Int(10 * 100 * gList(I) / Hohe_um_ein_Prozent + 0.5)
        Next I
    End Sub

    ''' <summary>
    ''' When Solver is set, enumerates every combination of descriptor states. For each one, it
    ''' splits one unit of weight equally among the scenarios that match it on the most descriptors.
    ''' gList is reset to zero on every call, and V limits the scenario count to 10000.
    ''' </summary>
    Public Sub Raumgewichte()
        Dim W(199) As Integer
        Dim V(10000) As Integer
        Dim I, J, Jj As Long
        Dim K As Long
        Dim XAnzahl As Long
        Dim Summe As Long
        Dim Max As Long
        Dim Unsicher As Single

        ReDim gList(10000)
        frmProgress.Show()

        ' hierarchisches Denkmodell
        If Solver = True Then

            ' Anzahl der Situationen:
            XAnzahl = 1
            For J = 1 To DesZahl
                XAnzahl = XAnzahl * ZusZahl(J)
            Next J
            Unsicher = 100 / XAnzahl
            ' Initialisierung auf Null

            For J = 1 To SznZahl
                gList(J) = 0
            Next J

            ' 1. Situation setzen
            ReDim W(DesZahl)
            For J = 1 To DesZahl
                W(J) = 1
            Next J
            ' Starting the first digit at 0 makes the first increment produce the combination of
            ' all 1s.
            W(1) = 0

            ' alle Situationen durchlaufen:
            For I = 1 To XAnzahl
                frmProgress.pgbAuswertung.Value = Int(Unsicher * I)
                ' Setting BreakFlag stops the enumeration and leaves gList holding only the
                ' combinations visited so far.
                If BreakFlag Then
                    Exit For
                End If
                ' die naechste Situation setzen
                W(1) = W(1) + 1
                For Jj = 1 To DesZahl - 1
                    If W(Jj) > ZusZahl(Jj) Then
                        W(Jj) = 1
                        W(Jj + 1) = W(Jj + 1) + 1
                    End If
                Next Jj
                ' aehnlichste Szenarien bestimmen
                Max = -1
                Summe = 0
                For J = 1 To SznZahl
                    V(J) = 0
                    For K = 1 To DesZahl
                        If Val(Mid$(SznList(J), K * 2, 1)) = W(K) Then V(J) = V(J) + 1
                    Next K
                    If V(J) = Max Then Summe = Summe + 1
                    If V(J) > Max Then
                        Summe = 1
                        Max = V(J)
                    End If
                Next J
                ' This pass can only run after the first pass has found the final Max and Summe.
                ' Ties each get 1/Summe, e.g. two best matches get 0.5 each, so every combination
                ' adds exactly 1 to gList.
                For J = 1 To SznZahl
                    V(J) = 0
                    For K = 1 To DesZahl
                        If Val(Mid$(SznList(J), K * 2, 1)) = W(K) Then V(J) = V(J) + 1
                    Next K
                    If V(J) = Max Then gList(J) = gList(J) + 1 / Summe
                Next J
            Next I
        End If

    End Sub
    ''' <summary>
    ''' Writes four linked pages to SystemPfad. Scenario links jump to anchors in the descriptors
    ''' page. Descriptor links jump to impact diagrams in the main page. Frame names in the target
    ''' attributes must match the frameset built at the end.
    ''' </summary>
    Public Sub BookOfReasons()
        Dim nl As String = vbCrLf
        Dim Ausdruck As String
        Dim Tmp_Sign As String

        ' Schreibe Zielstandsliste

        Dim F_Num As Integer = FreeFile()
        FileOpen(F_Num, SystemPfad & "/tmp_scenarios.htm", OpenMode.Output)
        PrintLine(F_Num, "<html><body style='background-color:#F9FBF0'><font face='Arial'><table width='100%' cellpadding=5><tr><td bgcolor='#408080'><font face='Arial'><center><b>Scenarios</b></center></font></td></tr></table>")
        PrintLine(F_Num, "<br><center><table border=1 cellpadding=5>")
        Dim S_Num, D_Num, I_Num As Integer
        Dim Zero_Ein As Boolean
        Dim I_Z, Ze, Sp As Integer
        Dim G_Num, G_Z As Integer
        Dim Pos_Wir, Sum_Pos As Integer
        Dim Sig_Sum As String
        Dim E_Num As Integer
        For S_Num = 1 To SznZahl
            ' Str puts a leading space before positive numbers, so the anchor names contain a
            ' space; the descriptors page builds its anchors the same way, so the two still match.
            PrintLine(F_Num, "<tr><td bgcolor='#DDDDDD'><font size=-1><a href='" & SystemPfad & "/tmp_descriptors.htm#s" & Str(S_Num) & "' target='Descriptors'>Scenario no." & Str(S_Num) & "</a></font></td></tr>")
        Next S_Num
        PrintLine(F_Num, "</center></table></font></body></html>")
        FileClose(F_Num)

        ' Schreibe Situationsliste

        F_Num = FreeFile()
        FileOpen(F_Num, SystemPfad & "/tmp_descriptors.htm", OpenMode.Output)
        PrintLine(F_Num, "<html><font face='Arial'><table width='100%' cellpadding=5><tr><td bgcolor='#408080'><center><b>Descriptors</b></center></td></tr></table>")
        PrintLine(F_Num, "<center>")

        For S_Num = 1 To SznZahl
            For D_Num = 1 To DesZahl
                ' Wahl takes the state of each descriptor in this scenario, so ZusName can name
                ' the chosen state.
                Wahl(D_Num) = Val(Mid$(SznList(S_Num), 2 * D_Num, 1))
            Next D_Num
            PrintLine(F_Num, "<a name='s" & Str(S_Num) & "'>&nbsp;</a><br>")
            PrintLine(F_Num, "<table border=1 cellpadding=5>")
            PrintLine(F_Num, "<tr><td bgcolor='#000000' colspan=2><font color='#FFFFFF' size=-1>Scenario no." & Str(S_Num) & "</font></td></tr>")
            For D_Num = 1 To DesZahl
                ' These anchors are trimmed as d{scenario}_{descriptor}, and the main page builds
                ' the same names.
                PrintLine(F_Num, "<tr><td bgcolor='#DDDDDD'><font size=-1><a href='" & SystemPfad & "/tmp_main.htm#d" & Trim(Str(S_Num)) & "_" & Trim(Str(D_Num)) & "' target='Diagrams'>" & DesName(D_Num) & "</a></font></td><td bgcolor='#FFFFD0'><font size=-1>" & ZusName(D_Num, Wahl(D_Num)) & "</font></td></tr>")
            Next D_Num
            PrintLine(F_Num, "</table><br>")
        Next S_Num
        PrintLine(F_Num, "</center></font></html>")
        FileClose(F_Num)

        ' ---------------------------------- Schreibe main.htm

        F_Num = FreeFile()
        FileOpen(F_Num, SystemPfad & "/tmp_main.htm", OpenMode.Output)
        PrintLine(F_Num, "<html><font face='Arial'><table width='100%' cellpadding=5><tr><td bgcolor='#408080'><center><b>Impact Diagrams</b></center></td></tr></table>")
        Tmp_Sign = ""
        For I_Num = 1 To SznZahl
            For D_Num = 1 To DesZahl
                Wahl(D_Num) = Val(Mid$(SznList(I_Num), 2 * D_Num, 1))
            Next D_Num
            Tmp_Sign = Tmp_Sign & "<table><tr><td><br><br>"
            Tmp_Sign = Tmp_Sign & "<br><b>Scenario no." & Str(I_Num) & "</b><br><br>"
            Dim Anker_text As String
            For D_Num = 1 To DesZahl
                ' Only descriptors with more than one state get a diagram; when ForceFlag is set,
                ' only those whose ZWahl is 0.
                If ZusZahl(D_Num) > 1 And (ZWahl(D_Num) = 0 Or ForceFlag = False) Then
                    Anker_text = "d" & Trim(Str(I_Num)) & "_" & Trim(Str(D_Num))
                    Tmp_Sign = Tmp_Sign & ("<br><b><a name='" & Anker_text & "'>Descriptor</a> '" & DesName(D_Num) & "'</b><br>")
                    Zero_Ein = True
                    ' Scans the entire CIM column of D_Num. If no state of any descriptor
                    ' influences any state of it, a note is written and the diagram is skipped.
                    For I_Z = 1 To DesZahl
                        For Ze = 1 To ZusZahl(I_Z)
                            For Sp = 1 To ZusZahl(D_Num)
                                If CIM(I_Z, Ze, D_Num, Sp) <> 0 Then Zero_Ein = False
                            Next Sp
                        Next Ze
                    Next I_Z

                    If Zero_Ein = True Then
                        Tmp_Sign = Tmp_Sign & "Descriptor '" & DesName(D_Num) & "' isn't object to any influence excerted by other descriptors.' <br>"
                        GoTo Bor_Ein

                    End If

                    ' Collects the impacts of the scenario's chosen states on the chosen state of
                    ' D_Num into G_Diag, P_Diag and B_Diag, positive ones first and then negative
                    ' ones from index Pos_Wir + 1. Index 0 holds D_Num.
                    G_Num = 0
                    For G_Z = 1 To DesZahl
                        If CIM(G_Z, Wahl(G_Z), D_Num, Wahl(D_Num)) > 0 Then
                            G_Num = G_Num + 1
                            G_Diag(G_Num) = G_Z
                            P_Diag(G_Num) = 1
                            B_Diag(G_Num) = CIM(G_Z, Wahl(G_Z), D_Num, Wahl(D_Num))
                        End If
                    Next G_Z
                    Pos_Wir = G_Num
                    G_Num = 0
                    For G_Z = 1 To DesZahl
                        If CIM(G_Z, Wahl(G_Z), D_Num, Wahl(D_Num)) < 0 Then
                            G_Num = G_Num + 1
                            G_Diag(Pos_Wir + G_Num) = G_Z
                            P_Diag(Pos_Wir + G_Num) = -1
                            B_Diag(Pos_Wir + G_Num) = CIM(G_Z, Wahl(G_Z), D_Num, Wahl(D_Num))
                        End If
                    Next G_Z
                    Z_Diag = Pos_Wir + G_Num
                    G_Diag(0) = D_Num
                    Sum_Pos = 0
                    ' Sum_Pos is the net impact on the chosen state and goes into B_Diag(0) before
                    ' TabDiag(1) runs; T_Diag is appended afterwards.
                    For G_Z = 1 To DesZahl
                        Sum_Pos = Sum_Pos + CIM(G_Z, Wahl(G_Z), D_Num, Wahl(D_Num))
                    Next G_Z

                    If Sum_Pos > 0 Then Sig_Sum = "+" Else Sig_Sum = ""
                    ' Zero impacts gives a note, more than 10 gives a note, and 1 to 10 gives a
                    ' diagram.
                    If Z_Diag = 0 Then Tmp_Sign = Tmp_Sign & ("<br> - No influences - <br><br>")
                    If Z_Diag > 10 Then Tmp_Sign = Tmp_Sign & ("<br> - Too much influences - <br>")
                    If Z_Diag > 0 And Z_Diag < 11 Then
                        B_Diag(0) = Sum_Pos
                        TabDiag(1)
                        Tmp_Sign = Tmp_Sign & (T_Diag)
                    End If
                End If
Bor_Ein:
            Next D_Num
            Tmp_Sign = Tmp_Sign & "</td></tr></table>" & nl & nl

        Next I_Num
        ' The whole page body is assembled in Tmp_Sign and written in one Print call, followed by
        ' the closing tag.
        Print(F_Num, Tmp_Sign)
        PrintLine(F_Num, "</html>")
        FileClose(F_Num)

        ' Schreibe explanations.htm
        F_Num = FreeFile()
        FileOpen(F_Num, SystemPfad & "/tmp_explanations.htm", OpenMode.Output)
        PrintLine(F_Num, "<html><font face='Arial'><table width='100%' cellpadding=5><tr><td bgcolor='#408080'><center><b>Explanations</b></center></td></tr></table>")
        PrintLine(F_Num, "<font size='-1'>")
        ' Anchor e{D} holds the descriptor text Texte(D, 0); the anchors e{D}_{E} that follow hold
        ' the pair texts, with self-pairs only when Diag = 1.
        For D_Num = 1 To DesZahl
            PrintLine(F_Num, "<a name='e" & Trim(Str(D_Num)) & "'>&nbsp;</a><br>")
            PrintLine(F_Num, "<b>" & DesName(D_Num) & "</b><br>")
            PrintLine(F_Num, Texte(D_Num, 0) & "<br>" & nl)
        Next D_Num

        For D_Num = 1 To DesZahl
            For E_Num = 1 To DesZahl
                If D_Num <> E_Num Or Diag = 1 Then
                    PrintLine(F_Num, "<a name='e" & Trim(Str(D_Num)) & "_" & Trim(Str(E_Num)) & "'>&nbsp;</a><br>")
                    PrintLine(F_Num, "<b>" & DesName(D_Num) & "<br>")
                    PrintLine(F_Num, "impacts on <br>")
                    PrintLine(F_Num, DesName(E_Num) & "</b><br>")
                    PrintLine(F_Num, Texte(D_Num, E_Num) & "<br>" & nl)
                End If
            Next E_Num
        Next D_Num

        PrintLine(F_Num, "</font></font></html>")
        FileClose(F_Num)


        ' Schreibe frameset.htm
        Ausdruck = "<!DOCTYPE HTML PUBLIC '-//W3C//DTD HTML 4.01 Frameset//EN'" & nl
        Ausdruck = Ausdruck & "'http://www.w3.org/TR/html4/frameset.dtd'>" & nl
        Ausdruck = Ausdruck & "<html>" & nl
        Ausdruck = Ausdruck & "<frameset cols='25%,*,25%'>" & nl
        Ausdruck = Ausdruck & "<frame src='" & SystemPfad & "/tmp_scenarios.htm'>" & nl
        Ausdruck = Ausdruck & "  <frameset rows='40%,60%'>" & nl
        Ausdruck = Ausdruck & "    <frame src='" & SystemPfad & "/tmp_descriptors.htm' name='Descriptors'>" & nl
        Ausdruck = Ausdruck & "    <frame src='" & SystemPfad & "/tmp_main.htm' name='Diagrams'>" & nl
        Ausdruck = Ausdruck & "  </frameset>" & nl
        Ausdruck = Ausdruck & "  <frame src='" & SystemPfad & "/tmp_explanations.htm' name='Explanations'>" & nl
        Ausdruck = Ausdruck & "</frameset>" & nl
        Ausdruck = Ausdruck & "</html>" & nl

        ' The frameset is passed to the browser control as DocumentText rather than saved, and the
        ' frames load the pages through the paths under SystemPfad.
        frmKomment.Show()
        frmKomment.Width = 0.9 * frmMain.Width
        frmKomment.Left = 0.05 * frmMain.Width
        frmKomment.Height = 0.85 * frmMain.Height
        frmKomment.Top = 0.02 * frmMain.Height
        frmKomment.Text = X_BookOfReasons_02
        frmKomment.webKomment.DocumentText = Ausdruck
    End Sub
End Module
