' Evaluates the CIM cross-link matrix over combinations that pick one state per design variable,
' then charts a set of values. KonsStat either steps through every combination like an odometer
' (Solver) or draws N_MonteCarlo random ones. For each combination it records three tallies: the
' worst gain any alternative state has over the chosen one, the total CIM sum of the chosen
' states, and how often each state has the largest column sum. It writes these as a text report in
' frmAusgabe. GrafikTool draws YWert as a bar chart directly onto frm, and Offset selects a
' full-size or a shifted, reduced layout.
Option Strict Off
Option Explicit On
Partial Module Auswertung

#Region "Konstruktionsstatistik"

    Public Sub KonsStat()
        Dim y As Double(,)
        Dim ProtMaxFreq As Integer()
        Dim Count, I, J, K, M, S, SCount, SMaxNr, Sum As Long
        Dim Quot, Log50 As Single
        Dim N_Sim As Long
        Dim Index As Long
        Dim Aus As String
        Dim GradIndex As Integer()
        Dim Nr1 As Long()
        Dim Nr2 As Long()

        frmProgress.Show()

        'Dimension ermitteln, Arrays dimensionieren und initialisieren
        M = 0
        ' M is the sum of the absolute values of all CIM entries, so it bounds the magnitude of
        ' any CIM sum formed below. Nr1 therefore needs indices 0..M. Nr2 needs 0..2M because its
        ' sums can be negative and are stored shifted by M. For example, if M = 6, Nr2(0..12)
        ' holds sums -6..6.
        For K = 1 To DesZahl
            For I = 1 To ZusZahl(K)
                For S = 1 To DesZahl
                    For SCount = 1 To ZusZahl(S)
                        M += Math.Abs(CIM(K, I, S, SCount))
                    Next
                Next
            Next
        Next
        ReDim Nr1(M)
        ReDim Nr2(2 * M)
        For Index = 0 To M
            Nr1(Index) = 0
        Next
        For Index = 0 To 2 * M
            Nr2(Index) = 0
        Next
        ReDim y(DesZahl, ZusZahlM)
        For K = 1 To DesZahl
            For I = 1 To ZusZahl(K)
                y(K, I) = 0
            Next I
        Next K

        'N_Monte Carlo berechnen
        Log50 = 0
        ' Log50 is the natural log of the number of combinations. The solver stops with a message
        ' above the limit, before the product is multiplied out into N_Sim.
        For K = 1 To DesZahl
            Log50 += Math.Log(ZusZahl(K))
        Next K
        If Solver And Log50 > 43.668 Then
            frmProgress.Close()
            MsgBox(X_Overflow)
            Exit Sub
        End If
        ' Full enumeration runs once per combination, so with ZusZahl = 2, 3 there are 6 runs.
        If Solver Then
            N_Sim = 1
            For K = 1 To DesZahl
                N_Sim *= ZusZahl(K)
            Next K
        Else
            N_Sim = N_MonteCarlo
        End If

        'Anweisungen für Random-Prozedur
        Quot = 100 / N_Sim
        ReDim ProtMaxFreq(DesZahl)
        ReDim GradIndex(ZusZahlM)
        For I = 1 To DesZahl
            ProtMaxFreq(I) = 1
        Next I
        Count = 10000
        ' The counter starts at (0,1,...,1), so the first increment in the loop yields the first
        ' combination (1,1,...,1).
        ProtMaxFreq(1) = 0

        'Solver mittels Random
        For Index = 1 To N_Sim
            ' Every 10000 runs, DoEvents lets the form repaint and lets BreakFlag be set.
            If Index Mod Count = 0 Then Application.DoEvents()
            frmProgress.pgbAuswertung.Value = CInt(Int(Quot * Index))
            ' Cancelling ends the run here, without producing a report.
            If BreakFlag Then Exit Sub
            If Solver Then
                'Addition, wenn Counter besteht
                ProtMaxFreq(1) += 1
                ' The carry propagates like an odometer: with ZusZahl 2, 3 the sequence is
                ' (1,1),(2,1),(1,2),(2,2),(1,3),(2,3). The last digit is never checked, because
                ' N_Sim runs end exactly at its maximum.
                For J = 1 To DesZahl - 1
                    If ProtMaxFreq(J) > ZusZahl(J) Then
                        ProtMaxFreq(J) = 1
                        ProtMaxFreq(J + 1) += 1
                    End If
                Next J
            Else
                'Geschwindigkeitsoptimierung für Monte Carlo-Simulation: Jede Designvariable direkt ändern
                For K = 1 To DesZahl
                    ' Rnd is in [0,1), so Int(ZusZahl*Rnd+1) picks each of 1..ZusZahl(K) with
                    ' equal chance.
                    ProtMaxFreq(K) = CInt(Int(ZusZahl(K) * Rnd() + 1))
                Next K
            End If

            'Herausfinden, welche Zustandsvariable den höchsten Quervernetzungsgrad erhält
            Sum = 0
            ' For each design variable, GradIndex(I) sums column (K,I) over the chosen row states.
            ' Sum keeps the largest amount by which any alternative state's sum exceeds the chosen
            ' state's, across all K. It stays 0 when every chosen state is already a column
            ' maximum.
            For K = 1 To DesZahl
                'CIM-Werte des zufällig gewählten Zeilen- bzw. Spaltentyps aufaddieren
                For I = 1 To ZusZahl(K)
                    GradIndex(I) = 0
                    'Schleife über Zeilentyp im CIM mit fester Spalte und Zeile = Spaltentyp
                    For S = 1 To DesZahl
                        GradIndex(I) += CIM(S, ProtMaxFreq(S), K, I)
                    Next
                Next
                'Höchsten Wert bestimmen
                For I = 1 To ZusZahl(K)
                    If GradIndex(I) - GradIndex(ProtMaxFreq(K)) > Sum Then Sum = (GradIndex(I) - GradIndex(ProtMaxFreq(K)))
                Next
            Next
            Nr1(Sum) += 1

            'Herausfinden, welcher Konstruktionsparameter den höchsten Quervernetzungsgrad hat
            Sum = 0
            ' Total CIM over all pairs of chosen states, including K = S. It can be negative,
            ' hence the +M shift into Nr2.
            For K = 1 To DesZahl
                For S = 1 To DesZahl
                    Sum += CIM(K, ProtMaxFreq(K), S, ProtMaxFreq(S))
                Next
            Next
            Nr2(Sum + M) += 1
            ' Two passes are needed: the first finds the maximum column sum, and the second
            ' credits every state that reaches it. Ties therefore all count. -10000 is only a
            ' starting value below any sum.
            For K = 1 To DesZahl
                SMaxNr = -10000
                For I = 1 To ZusZahl(K)
                    SCount = 0
                    For S = 1 To DesZahl
                        SCount += CIM(S, ProtMaxFreq(S), K, I)
                    Next
                    If SCount > SMaxNr Then
                        SMaxNr = SCount
                    End If
                Next
                For I = 1 To ZusZahl(K)
                    SCount = 0
                    For S = 1 To DesZahl
                        SCount += CIM(S, ProtMaxFreq(S), K, I)
                    Next
                    If SCount = SMaxNr Then
                        y(K, I) += 1.0#
                    End If
                Next
            Next
        Next Index
        ' The remaining code formats the report from Nr1, Nr2 and y.
        frmProgress.Close()
        If frmSAusgabe.Visible Then frmSAusgabe.Close()
        frmAusgabe.Show()
        frmAusgabe.Text = X_frmWAusgabe

        'Überschrift
        If Solver Then
            Aus = ""
        Else
            Aus = X_frmSAusgabe_Proto15 & " " & Format(N_MonteCarlo, "") & vbNewLine & vbNewLine
        End If
        Aus += X_KonsStat1 & vbNewLine
        Aus += vbNewLine
        Aus += X_KonsStat2 & vbNewLine

        ' S becomes the largest index with a nonzero count, so the table stops there. Each row
        ' shows the value, its count, the runs below it (J) and the runs at or above it (K). For
        ' example, with N_Sim = 10, Nr1(0) = 7 and Nr1(1) = 3, the rows are 0,7,0,3 and 1,3,7,0.
        J = 0
        K = N_Sim
        Index = 0
        While Index <= M
            If Nr1(Index) > 0 Then S = Index
            Index += 1
        End While
        For Index = 0 To S
            K = K - Nr1(Index)
            Aus += "   " & Format(Index, "00000") & "         "
            Aus += Format(Nr1(Index), "000000") & "         "
            Aus += Format(J, "000000") & "         "
            Aus += Format(K, "000000") & vbNewLine
            J = J + Nr1(Index)
        Next Index
        Aus += vbNewLine
        Aus += vbNewLine
        Aus += X_KonsStat3 & vbNewLine
        Aus += vbNewLine

        'Überschrift
        Aus += X_KonsStat4 & vbNewLine
        J = 0
        K = N_Sim
        ' SMaxNr and S become the largest and smallest sums that actually occurred, so only the
        ' occupied range S..SMaxNr is listed.
        For Index = -M To M
            If Nr2(Index + M) > 0 Then SMaxNr = Index
        Next Index
        For Index = M To -M Step -1
            If Nr2(Index + M) > 0 Then S = Index
        Next Index
        For Index = S To SMaxNr
            K = K - Nr2(Index + M)
            ' The extra space pads non-negative values to the width of a leading minus sign.
            If Index >= 0 Then Aus += " "
            Aus += "  " & Format(Index, "00000") & "         "
            Aus += Format(Nr2(Index + M), "000000") & "         "
            Aus += Format(J, "000000") & "         "
            Aus += Format(K, "000000") & vbNewLine
            J = J + Nr2(Index + M)
        Next Index

        Aus += vbNewLine
        Aus += vbNewLine
        Aus += X_KonsStat5 & vbNewLine
        Aus += vbNewLine

        ' S is reused here as the column width for names. Short names are used when OptAus1 is
        ' set.
        S = 0 'Max. Länge der Namen aller Desingvariablen
        For J = 1 To DesZahl
            If OptAus1 Then
                If Len(DesNameK(J)) > S Then S = Len(DesNameK(J))
            Else
                If Len(DesName(J)) > S Then S = Len(DesName(J))
            End If
        Next J

        'Ausgabestring für Design
        Aus += "-".PadRight(S + 8 * ZusZahlM + 3, "-"c) & vbNewLine
        For J = 1 To DesZahl
            'Zustandsvariablen
            Aus += " ".PadRight(S + 4) 'Tabulator
            For K = 1 To ZusZahlM
                ' State names are cut or padded to 5 characters and followed by 3 spaces, giving
                ' the same 8-character column as the percentages. The header always spans ZusZahlM
                ' columns.
                Aus += Mid(ZusNameK(J, K), 1, 5).PadRight(5) & "   "
            Next K
            Aus += vbNewLine
            'Gewählte Designvariable
            If OptAus1 Then
                Aus += DesNameK(J).PadRight(S) & ":"
            Else
                Aus += DesName(J).PadRight(S) & ":"
            End If
            For K = 1 To ZusZahl(J)
                ' This is the share of runs in which the state had a maximal column sum. Because
                ' ties all count, a row can total more than 100 %.
                Aus += "   " & Format(100 * y(J, K) / N_Sim, "000.0")
            Next K
            Aus += " %" & vbNewLine
            Aus += "-".PadRight(S + 8 * ZusZahlM + 3, "-"c) & vbNewLine
        Next J
        frmAusgabe.txtAusgabe.Text = Aus
        frmAusgabe.Text = X_frmSAusgabe

    End Sub
#End Region

#Region "GrafikTool"

    Public Sub GrafikTool()

        Dim x1, y1, x2, y2 As Integer
        Dim i, j, k As Integer
        Dim Mark As Integer
        Dim YMax, YMin As Single
        Dim XAchse, XAchse2, YAchse, YBalken As Integer
        Dim s As String
        Dim MaxIndex As Integer
        Dim Col As System.Drawing.Brush
        Dim Font As System.Drawing.Font
        Dim YAchseLinie As Single
        Dim Ze As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Silver)
        Dim Gr_S As System.Drawing.Graphics
        Dim Length_S As System.Drawing.SizeF
        Dim Length_I As Integer
        Dim Width, Height As Integer
        Dim Skl As Integer
        Dim Len_I As Integer

        'Initialisierung
        Gr_S = frm.CreateGraphics
        Font = frm.Font

        'Löschen des alten Ausgabefensters
        If Offset = 0 Then Gr_S.Clear(System.Drawing.Color.Black)

        'geometrische Einstellungen
        Width = frm.Width
        Height = frm.Height
        Len_I = 0
        If Offset > 0 Then
            Width = Width / 2
            Height = Height / 3
            Len_I = 1000
        End If
        ' YWert(0) holds the entry count. Each bar gets 1.2 slot widths out of 86 % of the width,
        ' so Width = 1000 with 10 entries gives Mark = 71.
        Mark = 0.86 * Width / (1.2 * YWert(0))
        x1 = 0.1 * Width + Len_I
        y1 = 0.05 * Height + Offset
        x2 = 0.87 * Width
        y2 = 0.7 * Height

        'Zeichnen eines Rechtecks
        Gr_S.DrawRectangle(Ze, x1, y1, x2, y2)

        'Berechnung von Minimum und Maximum
        YMax = 0
        ' Both extremes start at 0, so the plotted range always contains zero.
        For MaxIndex = 1 To CInt(YWert(0))
            If YWert(MaxIndex) > YMax Then YMax = YWert(MaxIndex)
        Next
        YMin = 0
        For MaxIndex = 1 To CInt(YWert(0))
            If YWert(MaxIndex) < YMin Then YMin = YWert(MaxIndex)
        Next

        'Sonderfall: alle Werte sind 0, dann wird nichts ausgegeben
        If YMin = YMax Then
            Ze.Dispose()
            Gr_S.Dispose()
            Exit Sub
        End If

        ' The range is widened by small margins, and nonzero extremes are pushed out to at least
        ' ±1.
        YMax = 1.03 * YMax
        YMin = 1.05 * YMin
        If YMin > -1.0# And YMin < 0.0# Then YMin = -1.0#
        If YMax < 1.0# And YMax > 0.0# Then YMax = 1.0#

        'Entscheidung über das Skalierungsmaß
        Skl = 1
        If YMax - YMin >= 7 Then Skl = 2
        If YMax - YMin >= 14 Then Skl = 5
        If YMax - YMin >= 35 Then Skl = 10
        If YMax - YMin >= 70 Then Skl = 25
        If YMax - YMin >= 175 Then Skl = 50
        Col = System.Drawing.Brushes.Silver

        For i = -10 To 10
            If Skl * i >= YMin And Skl * i <= YMax Then
                ' Values map linearly, with YMin at 0.75·Height and YMax at 0.05·Height, then
                ' shift down by Offset.
                YAchse = 0.75 * Height - 0.7 * Height * (Skl * i - YMin) / (YMax - YMin) + Offset
                ' The full-size grid is dotted, with 43 points spaced 0.02·Width apart. The
                ' reduced grid uses 20-pixel dashes instead.
                For j = 1 To 43
                    XAchse = 0.1 * Width + 0.02 * Width * j + Len_I
                    If Len_I = 0 Then
                        Gr_S.DrawLine(Ze, XAchse, YAchse, XAchse, YAchse)
                    Else
                        Gr_S.DrawLine(Ze, XAchse - 20, YAchse, XAchse, YAchse)
                    End If
                Next
                s = Format(Skl * i, "####0") & " %"
                Length_S = Gr_S.MeasureString(s, Font)
                Gr_S.DrawString(s, Font, Col, 0.09 * Width - Length_S.Width + Len_I, YAchse - Length_S.Height / 2)
            End If
        Next i
        ' The baseline is zero, clamped into the plotted range.
        YAchseLinie = 0
        If YMin > YAchseLinie Then YAchseLinie = YMin
        If YMax < YAchseLinie Then YAchseLinie = YMax
        YAchse = 0.75 * Height - 0.7 * Height * (YAchseLinie - YMin) / (YMax - YMin) + Offset

        'Zeichnen der Balken
        Length_I = 0
        ' Slot n spans 1.2n-1.1 to 1.2n-0.1 times Mark. The extra increment after each design
        ' variable leaves an empty slot between groups. Positive bars are drawn green, from their
        ' top down to the baseline. Others are drawn red, downward from the baseline.
        For i = 1 To DesZahl
            For k = 1 To ZusZahl(i)
                Length_I = Length_I + 1
                XAchse = 0.1 * Width + (1.2 * Length_I - 1.1) * Mark + Len_I
                YBalken = 0.75 * Height - 0.7 * Height * (YWert(Length_I) - YMin) / (YMax - YMin) + Offset
                If YWert(Length_I) > 0 Then
                    Col = System.Drawing.Brushes.DarkSeaGreen
                    Gr_S.FillRectangle(Col, XAchse, YBalken, Mark, YAchse - YBalken)
                Else
                    Col = System.Drawing.Brushes.IndianRed
                    Gr_S.FillRectangle(Col, XAchse, YAchse, Mark, YBalken - YAchse)
                End If
            Next k
            Length_I = Length_I + 1
        Next i

        'Achse einzeichnen
        XAchse = 0.1 * Width + Len_I
        XAchse2 = 0.97 * Width + Len_I
        Gr_S.DrawLine(Ze, XAchse, YAchse, XAchse2, YAchse)

        'Beschriften
        Col = System.Drawing.Brushes.Silver
        Length_I = 0
        For i = 1 To DesZahl
            For k = 1 To ZusZahl(i)
                Length_I += 1
            Next k
            Length_S = Gr_S.MeasureString(DesNameK(i), Font)
            ' Length_I now points to the group's last slot, so 1.2·(Length_I − ZusZahl/2)·Mark
            ' centres the name under its group.
            XAchse = 0.1 * Width + (1.2 * Length_I - 0.6 * ZusZahl(i)) * Mark - Length_S.Width / 2
            YAchse = 0.85 * Height + Offset
            Gr_S.DrawString(DesNameK(i), Font, Col, XAchse + Len_I, YAchse)
            Length_I += 1
        Next i

        Length_I = 0
        For i = 1 To DesZahl
            For k = 1 To ZusZahl(i)
                Length_I += 1
                Length_S = Gr_S.MeasureString(ZusNameK(i, k), Font)
                ' 1.2·(n − 0.5)·Mark is the centre of bar n, the midpoint of its slot.
                XAchse = 0.1 * Width + 1.2 * (Length_I - 0.5) * Mark - Length_S.Width / 2
                YAchse = 0.79 * Height + Offset
                Gr_S.DrawString(ZusNameK(i, k), Font, Col, XAchse + Len_I, YAchse)
            Next k
            Length_I += 1
        Next i

        Ze.Dispose()
        Gr_S.Dispose()

    End Sub

#End Region

End Module
