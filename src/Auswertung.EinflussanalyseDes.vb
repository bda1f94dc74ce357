Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO.StreamReader
Imports System.IO.StreamWriter

Partial Module Auswertung

#Region "Module Auswertung - Einflussanalyse"

    Public Sub Einflussanalyse_Des()
        Dim i As Long                           ' Zählvariable Des-Eigenschaften
        Dim j As Long
        Dim x As Long, y As Long, z As Long     ' Zählvariablen innerhalb von Funktionen
        Dim Vzaehler(1000, 199) As Integer      ' enthält alle gefundenen optimalen Szenarien von "mit Eigensch."
        Dim Szaehler(1000, 199) As Integer      ' enthält alle gefundenen optimalen Szenarien von "ohne Eigensch"
        Dim sADI(199) As Single                 ' Einflusswerte je Des-Eigenschaft
        Dim KonDes(199) As Integer              ' aktuelle Szenariokonfiguration
        Dim LastZ(199) As Integer               ' letzte Szenariokonfiguration
        Dim ZaehlDes2() As Integer
        Dim Minimum As Integer
        Dim SzMinimum As Integer                ' Minimum des aktuellen Szenarios
        Dim lD_Min As Long
        Dim lD_Dadi As Long                     ' gerade betrachtete Des-Eigenschaft
        Dim EindeutigFlag As Boolean

        Dim yy As Long
        Dim SzenarioNr As Integer               ' Anzahl Szenarien "mit Eigensch."
        Dim SzenarioNrS As Integer              ' Anzahl Szenarien "ohne Eigensch."
        Dim rSzenarioADIKos(,) As Single
        Dim rADI As Single
        Dim Wert As Integer

        Dim sAdiFehler As Single
        Dim iMaxRow As Long
        Dim rMaxRow(1000) As Integer        ' Vergleichswerte für Zeilen
        Dim rMaxCol(1000) As Integer        ' dito. für Spalten
        Dim rMaxAll As Single               ' Gesamtmaximum

        Minimum = Integer.MaxValue
        frmProgress.Show()

        ' Abbruch, wenn die Anzahl der Szenarien den Long-Bereich (e ^ 43.668) übersteigt
        Dim z_Overflow As Single = 0
        For i = 1 To DesZahl
            z_Overflow += Log(ZusZahl(i))                   ' Zeilenwert berechnen
        Next i
        ' The sum of the logarithms is the logarithm of the number of scenarios. The limit 43.668
        ' is ln(2^63), so the product computed below would overflow Long. For example, 20
        ' descriptors with 9 variants each give 43.9 and the run is aborted. The check applies
        ' whatever Solver is set to.
        If z_Overflow > 43.668 Then
            frmProgress.Close()
            MsgBox(X_Overflow)
            Exit Sub
        End If

        ' Alle Szenarien ermitteln
        Dim ZusZahlMult As Long = 1
        For j = 1 To DesZahl
            ' The number of configurations is the product of the variant counts. For example, 3, 2
            ' and 4 variants give 24 passes of each enumeration loop.
            ZusZahlMult = ZusZahlMult * ZusZahl(j)
        Next j

        ' Arbeitsvariablen
        Dim fAnteil As Single                   ' Prozentanteil der momentanen Berechnung (0-100)
        fAnteil = CType(100 / DesZahl, Single)  ' wieviel % pro Loop
        ' Index 0 is not used; descriptors are numbered from 1.
        ReDim KonDes(DesZahl)                   ' erhoehen (START bei 1, nicht 0 !!!)
        ReDim ZaehlDes2(ZusZahlM)               ' Zähler Länge der längsten Auspr.

        ' Anlegen der benötigten Arbeitsvariablen
        Dim CIM_AltKomplett(DesZahl, ZusZahlM) As Integer   ' enthält CIM-Matrix

        ' Initialisierung der Arbeitsvariablen
        For x = 1 To DesZahl
            KonDes(x) = 1                                           ' mit 1 belegen
        Next x
        ' Descriptor 1 starts at 0 so that the first increment in the loop yields the
        ' configuration 1,1,...,1.
        KonDes(1) = 0                                               ' 0 bedeutet: es ist noch keine Konfiguration gesetzt
        SzenarioNr = 0
        EindeutigFlag = False

        ' Zähler der Zielfunktionswertes erstellen
        For x = 1 To DesZahl                                ' für alle Des-Eigenschaften
            For y = 1 To ZusZahl(x)                         ' für alle Ausprägungen der aktuellen Eigenschaft
                CIM_AltKomplett(x, y) = 0
                For z = 1 To DesZahl                        ' alle anderen Des-Eigensch.
                    ' The sums start from variant 1 of every descriptor. This matches the first
                    ' configuration, which is why that pass skips the update below.
                    CIM_AltKomplett(x, y) += CIM(z, 1, x, y)
                Next z
            Next y
        Next x

        ' schleifengesteuerter Teil
        For yy = 1 To ZusZahlMult
            ' The run stops as soon as BreakFlag is set, and no ratings are shown.
            If BreakFlag = True Then
                Exit Sub
            End If
            ' This works like an odometer: descriptor 1 is the fastest digit and each carry moves
            ' up one descriptor in the same pass. The last descriptor never wraps, because the
            ' loop runs exactly ZusZahlMult times.
            KonDes(1) = KonDes(1) + 1
            For x = 1 To DesZahl - 1                                ' für alle Des-Eigensch.
                If CLng(KonDes(x)) > CLng(ZusZahl(x)) Then          ' wenn erreichter Zählstand > max. Ausprägung
                    KonDes(x) = 1                                   ' auf 1-te Ausprägung umbrechen
                    KonDes(x + 1) = KonDes(x + 1) + 1               ' und Nachfolger um 1 erhöhen
                End If
            Next x

            ' Only descriptors whose variant changed are updated: the old variant's row is
            ' subtracted and the new one is added. This avoids summing all rows again for every
            ' configuration.
            If EindeutigFlag = True Then
                ' Zähler für Einflüsse aktualisieren
                For x = 1 To DesZahl                                                             ' für alle Des-Eigensch.
                    If LastZ(x) <> KonDes(x) Then                ' wenn sich der Wert geändert hat...
                        For y = 1 To DesZahl                                                    ' für alle Des-Eigensch.
                            For z = 1 To ZusZahl(y)                                  ' für alle Ausprägungen
                                ' aktuellen Werte - CIM[x;alter Wert] + CIM[x;neuer Wert]
                                CIM_AltKomplett(y, z) = CIM_AltKomplett(y, z) - CIM(x, LastZ(x), y, z)
                                CIM_AltKomplett(y, z) = CIM_AltKomplett(y, z) + CIM(x, KonDes(x), y, z)
                            Next z
                        Next y
                    End If
                Next x
            End If
            ' LastZ must be saved after the update and before the next increment, or the next
            ' difference would subtract the wrong row.
            For x = 1 To DesZahl                                    ' merk' dir den letzten Wert...
                LastZ(x) = KonDes(x)
            Next x
            EindeutigFlag = True
            SzMinimum = Minimum

            ' prüfen, ob aktuelle Szenariokonfiguration in der EinflAna untersucht werden soll
            Dim alleEigenschaftenJaNein As Boolean = True
            For x = 1 To DesZahl                                            ' für alle Des-Eigensch.
                ' -Minimum is -Integer.MaxValue and serves as a floor. The loop then finds the
                ' highest sum among the variants not chosen.
                lD_Min = -Minimum
                For y = 1 To ZusZahl(x)                                     ' für alle Ausprägungen
                    If y <> KonDes(x) And CIM_AltKomplett(x, y) > lD_Min Then
                        lD_Min = CIM_AltKomplett(x, y)                          ' neues Minimum bei größerem Wert
                    End If
                Next y
                ' This is the chosen variant's sum minus the best alternative. For example, 3
                ' against 5 gives -2. SzMinimum keeps the lowest of these over all descriptors.
                lD_Min = CIM_AltKomplett(x, KonDes(x)) - lD_Min
                If SzMinimum > lD_Min Then                ' Minim. des gesamt. Szenarios
                    SzMinimum = CInt(lD_Min)              ' feststellen in Variable SzMinimum
                End If

                If CIM_AltKomplett(x, KonDes(x)) < 0 Then        ' wenn Sz. zu teuer !!
                    alleEigenschaftenJaNein = False                  ' unguenstige Ausprägung nicht in EinflAna
                End If

            Next x
            ' KonFlag selects the test. When it is False, the weakest margin must not fall below
            ' -Imax. When it is True, every chosen variant needs a non-negative sum.
            If (KonFlag = False And SzMinimum >= -Imax) Or (KonFlag = True And alleEigenschaftenJaNein = True) Then                ' Wenn optimales Szenario gefunden wurde
                SzenarioNr += 1                             ' Zähler hochsetzen
                ' Rows 1 to 999 of Vzaehler hold scenarios. Reaching 1000 ends the whole analysis
                ' without any output.
                If (SzenarioNr = 1000) Then                   ' Wenn der Zähler >= MaxSzen ist, abbrechen !
                    MsgBox(X_EinflAna_MaxSzen)
                    frmProgress.Close()
                    Exit Sub
                End If
                ' Kopiere Szenario ins Ergebnisfeld
                For x = 1 To DesZahl                                   ' für alle mit Eigensch.
                    Vzaehler(SzenarioNr, x) = KonDes(x)            ' aktuelle Konfiguration abspeich.
                Next x
            End If                                              ' aktuelle Konfig ist optimal ?
        Next yy                                                 ' bis alle Loops durchlaufen sind

        ' Des-Eigenschaftsberechnungen 
        For lD_Dadi = 1 To DesZahl
            ' fAnteil times the descriptor number reaches 100 at the last descriptor. For example,
            ' DesZahl 3 gives 33, 66 and 100.
            frmProgress.pgbAuswertung.Value = CInt(Int(fAnteil * lD_Dadi))           ' Progressbar
            For y = 1 To DesZahl
                KonDes(y) = 1                                           ' mit 1 belegen
            Next y
            KonDes(1) = 0                                               ' 0 bedeutet: es ist noch keine Konfiguration gesetzt
            SzenarioNrS = 0
            EindeutigFlag = False

            ' Zähler der Zielfunktionswert neu erstellen
            For i = 1 To DesZahl                                   ' für alle Des-Eigenschaften
                For j = 1 To ZusZahl(i)                            ' für alle Ausprägungen der aktuellen Eigenschaft
                    CIM_AltKomplett(i, j) = 0
                    For z = 1 To DesZahl                         ' alle anderen Des-Eigensch.
                        ' Leaving out the rows of descriptor lD_Dadi keeps its influence out from
                        ' the start.
                        If z <> lD_Dadi Then                     ' Akt. = gerade betrachtetes?
                            CIM_AltKomplett(i, j) = CIM_AltKomplett(i, j) + CIM(z, 1, i, j)
                        End If
                    Next z
                Next j
            Next i

            ' schleifengesteuerter Teil
            For yy = 1 To ZusZahlMult
                If BreakFlag = True Then
                    Exit Sub
                End If
                KonDes(1) = KonDes(1) + 1
                For x = 1 To DesZahl - 1                                ' für alle Des-Eigensch.
                    If CLng(KonDes(x)) > CLng(ZusZahl(x)) Then          ' wenn erreichter Zählstand > max. Ausprägung
                        KonDes(x) = 1                                           ' auf 1-te Ausprägung umbrechen
                        KonDes(x + 1) = KonDes(x + 1) + 1           ' und Nachfolger um 1 erhöhen
                    End If
                Next x

                If EindeutigFlag = True Then
                    ' Zähler für Einflüsse aktualisieren
                    For x = 1 To DesZahl                                                             ' für alle Des-Eigensch.
                        ' The excluded descriptor is skipped here too, so its rows never enter the
                        ' incremental sums.
                        If LastZ(x) <> KonDes(x) And x <> lD_Dadi Then                ' wenn sich der Wert geändert hat...
                            For y = 1 To DesZahl                                                    ' für alle Des-Eigensch.
                                For z = 1 To ZusZahl(y)                                  ' für alle Ausprägungen
                                    ' aktuellen Werte - CIM[x;alter Wert] + CIM[x;neuer Wert]
                                    CIM_AltKomplett(y, z) = CIM_AltKomplett(y, z) - CIM(x, LastZ(x), y, z)
                                    CIM_AltKomplett(y, z) = CIM_AltKomplett(y, z) + CIM(x, KonDes(x), y, z)
                                Next z
                            Next y
                        End If
                    Next x
                End If
                For x = 1 To DesZahl                                    ' merk' dir den letzten Wert...
                    LastZ(x) = KonDes(x)
                Next x
                EindeutigFlag = True
                SzMinimum = Minimum

                ' prüfen, ob Szenariokonfiguration in der EinflAna untersucht werden soll
                Dim alleEigenschaftenJaNein As Boolean = True
                For x = 1 To DesZahl                                            ' für Alle Eigensch.
                    lD_Min = -Minimum
                    For y = 1 To ZusZahl(x)                                     ' für alle Ausprägungen
                        If y <> KonDes(x) And CIM_AltKomplett(x, y) > lD_Min Then
                            lD_Min = CIM_AltKomplett(x, y)                          ' neues Minimum bei größerem Wert
                        End If
                    Next y
                    lD_Min = CIM_AltKomplett(x, KonDes(x)) - lD_Min
                    If SzMinimum > lD_Min Then                ' Minim. des gesamt. Szenarios
                        SzMinimum = CInt(lD_Min)              ' feststellen in Variable SzMinimum
                    End If

                    If CIM_AltKomplett(x, KonDes(x)) < 0 Then        ' wenn Sz. zu teuer !!
                        alleEigenschaftenJaNein = False                  ' unguenstige Ausprägung nicht in EinflAna
                    End If

                Next x
                If (KonFlag = False And SzMinimum >= -Imax) Or (KonFlag = True And alleEigenschaftenJaNein = True) Then                ' Wenn optimales Szenario gefunden wurde
                    SzenarioNrS += 1                             ' Zähler hochsetzen
                    If (SzenarioNrS = 1000) Then                   ' Abfrage of Zählstand 
                        MsgBox(X_EinflAna_MaxSzen)
                        frmProgress.Close()
                        Exit Sub
                    End If
                    ' Kopiere Szenario ins Ergebnisfeld
                    For x = 1 To DesZahl                                   ' für alle mit Eigensch.
                        Szaehler(SzenarioNrS, x) = KonDes(x)                         ' aktuelle Konfiguration abspeich.
                    Next x
                End If                                              ' aktuelle Konfig ist optimal ?
            Next yy                                                 ' bis alle Loops durchlaufen sind


            'Fehlermatrix aufbauen
            'Zeilen können durch unterschiede Anzahl an Szenarios variieren 
            'wichtige Annahme: Zeilenzaehler ist gleich groesser, in beiden Szenariolisten also immer gleich gross oder eines kleiner
            'als das andere
            ReDim rSzenarioADIKos(SzenarioNr, SzenarioNrS)
            ' If either list is empty, the rating is the maximum, DesZahl.
            If SzenarioNr = 0 Or SzenarioNrS = 0 Then
                sADI(lD_Dadi) = DesZahl
            Else
                'benoetigt: maximale anzahl von vergleichen bei den spalten und zeilen
                'wir vergleichen immer das optimalste Szenario mit einem Szenario durch auswählen des Szenarios 
                'welches  die höchste Anzahl an Uebereinstimmungen in seinen Spalten bzw Zeilen aufweist


                'Reale Werte innerhalb der Matrix errechnen.
                For i = 1 To SzenarioNr
                    For j = 1 To SzenarioNrS
                        Wert = 0
                        For x = 1 To DesZahl
                            If (Vzaehler(i, x) = Szaehler(j, x)) Then
                                Wert += 1
                            End If
                            ' Wert counts the descriptors on which both scenarios agree, from 0 to
                            ' DesZahl. The value left after the last x is the full count.
                            rSzenarioADIKos(i, j) = Wert
                        Next x
                    Next j
                Next i


                'MAX JEDE ZEILE des "groesseren Szenarios "
                'In iMaxRow wird der maximumwert gesucht und, falls noetig, gewechselt
                For i = 1 To SzenarioNr
                    iMaxRow = 0
                    For j = 1 To SzenarioNrS
                        If rSzenarioADIKos(i, j) > iMaxRow Then
                            iMaxRow = CLng(rSzenarioADIKos(i, j))
                        End If
                        rMaxRow(i) = CInt(iMaxRow)
                    Next j
                Next i


                'Werte aller maxima addieren
                'achtung: passt nicht immer  -> gibt probleme wenn gleiche liste
                sAdiFehler = 0
                For i = 1 To SzenarioNr
                    sAdiFehler += rMaxRow(i)
                Next i
                ' This is the mean best agreement from the side of the first list. For example,
                ' row maxima 5, 4 and 3 give 4.0.
                sAdiFehler = sAdiFehler / SzenarioNr

                'Max jede Spalte des groesseren szenarios
                For j = 1 To SzenarioNrS
                    iMaxRow = 0
                    For i = 1 To SzenarioNr
                        If rSzenarioADIKos(i, j) > iMaxRow Then
                            iMaxRow = CLng(rSzenarioADIKos(i, j))
                        End If
                        rMaxCol(j) = CInt(iMaxRow)
                    Next i
                Next j

                rADI = 0                                        ' Variable löschen
                'Werte aller maxima addieren
                For j = 1 To SzenarioNrS
                    rADI += rMaxCol(j)
                Next j
                rADI = rADI / SzenarioNrS

                rMaxAll = sAdiFehler
                'Minimum errechnen
                If rADI < rMaxAll Then
                    rMaxAll = rADI
                End If
                ' The rating runs from 0, when the lists match, up to DesZahl. For example,
                ' DesZahl 5 with means 4.5 and 3.0 gives 2.0.
                sADI(lD_Dadi) = DesZahl - rMaxAll

            End If

        Next lD_Dadi

        ' Progress Bar beenden
        frmProgress.Close()
        ' Einflussanalyse Auswerten
        Dim Laenge As Integer                                 ' Variable für die Länge der DesEignamen (Padding)
        Laenge = 0
        ' The longest name width lets PadRight align the colons in the output.
        For j = 1 To DesZahl                                  ' Laenge des längsten Des-Eignamens ermitteln
            If Len(DesName(CLng(j))) > Laenge Then
                Laenge = Len(DesName(CLng(j)))
            End If
        Next j
        frmAusgabe.Show()                                ' Ausgabe-Fenster anzeigen
        With frmAusgabe.txtAusgabe
            .Text = frmMain.mnuEinflAna.Text & " " & CIMDateiName & ":" & vbCrLf & vbCrLf
            For j = 1 To DesZahl
                .Text = .Text & DesName(CLng(j)).PadRight(Laenge) & ":"
                ' A rating of 2 is printed as "002.0".
                .Text = .Text & "   " & Format(sADI(CInt(j)), "000.0")
                .Text = .Text & vbCrLf                               ' fügt neue Zeile ein
            Next j
        End With
    End Sub

#End Region

End Module
