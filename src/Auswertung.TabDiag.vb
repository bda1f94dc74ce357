' Turns the module's shared factor data into two HTML tables held in module-level strings. TabDiag
' lays out a central factor, slot 0, with up to ten surrounding factor slots and their arrows, and
' stores the result in T_Diag. Tableau sets scenarios side by side, one column per scenario and
' one row per description, and stores the result in T_Tableau. Both methods read shared arrays and
' flags: DesName, ZusName, G_Diag, B_Diag, P_Diag, Wahl, NumberFlag and SystemPfad in TabDiag, and
' SzenTab, SznTitel, ZusColor and Index in Tableau. Each method builds its markup in a local
' string and assigns the module field only once, after the closing table tag has been appended.
Partial Module Auswertung

    '**********************************************************************
    '*                      Diagnosefenster erstellen                     *
    '**********************************************************************

    Public Sub TabDiag(ByVal Q As Integer, Optional ByVal Zustand As Integer = 0)
        ' Builds T_Diag as a nine-column grid. The central factor (slot 0) sits in the fifth row,
        ' with factor slots 1 to 10 around it. Odd slots sit above it and point down with arr_d
        ' arrows; even slots sit below and point up with arr_u arrows. Zustand, where given, names
        ' the central factor's state in place of its selected one.
        Dim EU As String
        Dim Grad As Integer
        Dim Y As String

        ' Grad limits which surrounding slots appear. Each slot n from 2 to 10 is drawn only when
        ' Grad is at least n, and otherwise gets blank cells of the same span. For example, Z_Diag
        ' = 4 shows slots 1 to 4. Slot 1 has no Grad check and is drawn every time.
        Grad = Z_Diag

        ' Y collects the whole table. T_Diag is not touched until the last line of the method.
        Y = "<font face='Arial'><table cellspacing='0' cellpadding='0' style='font-size: 8pt;'>"
        ' Every row below must add up to these nine columns, counting colspan, or the boxes,
        ' connector lines and arrows stop lining up. The fifth column is wider because slots 1 and
        ' 2 each sit there alone in a single column.
        Y = Y & "<colgroup> <col width= 60 span=1> <col width= 60 span=1> <col width= 60 span=1>"
        Y = Y & " <col width= 60 span=1> <col width= 120 span=1> <col width= 60 span=1>"
        Y = Y & " <col width= 60 span=1> <col width= 60 span=1> <col width= 60 span=1> </colgroup>"

        ' Ecke links oben
        Y = Y & "<tr align=center><td>&nbsp;</td><td>&nbsp;</td>"
        ' oberes Paar
        If Grad < 7 Then
            ' This empty two-column cell holds slot 7's place, so slot 9 stays in columns 6 and 7.
            Y = Y & "<td colspan=2></td>"

        Else
            ' Pfeil nach Oben erstellen
            If B_Diag(7) > 0 Then
                ' EU is the label for B_Diag. With NumberFlag, a positive 3 becomes "+3", and a
                ' value of zero or below keeps the sign Str gives it, so -2 shows "-2" and 0 shows
                ' "0". Without NumberFlag, the size is drawn as repeated marks: 3 gives "+++", -2
                ' gives "--", and 0 gives no marks inside the parentheses.
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(7)))
                Else
                    EU = StrDup(B_Diag(7), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(7)))
            Else
                EU = StrDup((-B_Diag(7)), "-")
            End If

            ' The box colour depends only on the sign of P_Diag for the slot. A value above zero
            ' gives #B0E0E0, and zero or below gives #F0C0B0. Every surrounding box below repeats
            ' this rule.
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(7) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            ' Link1 and Link2 are read in the very next statement, right after this call for the
            ' same factor, so the call has to stay in front of the concatenation.
            BookOfReasons_Link(Q, G_Diag(7))
            ' The factor name and the state name are each cut to at most 99 characters. The state
            ' is looked up by Wahl of the factor, so the box shows the state currently chosen for
            ' it.
            Y = Y & Link1 & Left(DesName(G_Diag(7)), 99) & ":<br><i>" &
                 Left(ZusName(G_Diag(7), Wahl(G_Diag(7))), 99) &
                 "</i><br>(" & EU & ")" & Link2 & "</td>"
        End If

        ' oberes Paar
        Y = Y & "<td>&nbsp;</td>"
        If Grad < 9 Then
            ' Two blank columns take the place of slot 9 so the row still totals nine.
            Y = Y & "<td colspan=2></td>"

        Else
            ' Pfeil nach Oben erstellen
            If B_Diag(9) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(9)))
                Else
                    EU = StrDup(B_Diag(9), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(9)))
            Else
                EU = StrDup((-B_Diag(9)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(9) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            ' Only slots 7 and 0 are wrapped in Link1 and Link2. This box and the other
            ' surrounding ones carry plain text.
            Y = Y & Left(DesName(G_Diag(9)), 99) & ":<br><i>" & Left(ZusName(G_Diag(9), Wahl(G_Diag(9))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If

        '  Symptome oberes Paar ganz rechts
        Y = Y & "<td>&nbsp;</td><td>&nbsp;</td></tr>"

        ' 2. Reihe zwischen beiden Symptomen
        Y = Y & "<tr align=center><td>&nbsp;</td><td>&nbsp;</td>"
        If Grad < 7 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            ' Slot 7 spans columns 3 and 4, so the right border of column 3 runs down the middle
            ' of that box. This spacer draws the vertical connector from the box toward its arrow.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td>"
        End If
        Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        If Grad < 9 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            ' This is the same connector for slot 9, which spans columns 6 and 7, drawn on the
            ' right edge of column 6.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td>"
        End If
        Y = Y & "<td>&nbsp;</td><td>&nbsp;</td><td>&nbsp;</td></tr>" 'next row


        '*********************************************************
        '* dritte Reihe mit den mittleren Symtomen links und rechts
        '*********************************************************
        Y = Y & "<tr align=center>"
        ' 3. Reihe links
        If Grad < 3 Then
            ' Two blank cells stand in for slot 3's two-column box in columns 1 and 2.
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else

            ' Pfeil nach Links erstellen

            If B_Diag(3) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(3)))
                Else
                    EU = StrDup(B_Diag(3), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(3)))
            Else
                EU = StrDup((-B_Diag(3)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(3) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            Y = Y & Left(DesName(G_Diag(3)), 99) & ":<br><i>" & Left(ZusName(G_Diag(3), Wahl(G_Diag(3))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If

        ' 3. Reihe in der Mitte
        If Grad < 7 Then
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else
            ' The connector under slot 7 continues through the row that holds slots 3, 1 and 5, so
            ' the line reaches the arrow row without a gap.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td><td>&nbsp;</td>"
        End If

        ' 4. Reihe rechts Hauptsymptom
        Y = Y & "<td style='border:solid windowtext .5pt'"
        ' Farbe des Feldes Hauptsymptome
        If P_Diag(1) > 0 Then
            ' Slot 1 has no colspan and sits alone in the wide fifth column, directly above the
            ' central box.
            Y = Y & " bgcolor='#B0E0E0'>"
        Else
            Y = Y & " bgcolor='#F0C0B0'>"
        End If
        If B_Diag(1) > 0 Then
            If NumberFlag Then
                EU = "+" & Trim(Str(B_Diag(1)))
            Else
                EU = StrDup(B_Diag(1), "+")
            End If
        ElseIf NumberFlag Then
            EU = Trim(Str(B_Diag(1)))
        Else
            EU = StrDup((-B_Diag(1)), "-")
        End If
        Y = Y & Left(DesName(G_Diag(1)), 99) & ":<br><i>" & Left(ZusName(G_Diag(1), Wahl(G_Diag(1))), 99) & _
                "</i><br>(" & EU & ")</td>"

        ' 3. Reihe, rechts in der Mitte
        If Grad < 9 Then
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else
            ' This carries slot 9's connector down the right edge of column 6, next to slot 1.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td><td>&nbsp;</td>"
        End If

        ' 4. Reihe rechts oben
        If Grad < 5 Then
            ' Blanks fill columns 8 and 9 when slot 5 is not shown.
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else

            ' Pfeil nach Oben erstellen
            If B_Diag(5) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(5)))
                Else
                    EU = StrDup(B_Diag(5), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(5)))
            Else
                EU = StrDup((-B_Diag(5)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(5) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            Y = Y & Left(DesName(G_Diag(5)), 99) & ":<br><i>" & Left(ZusName(G_Diag(5), Wahl(G_Diag(5))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If
        Y = Y & "</tr>"

        ' 4. Reihe nur die Pfeile
        Y = Y & "<tr align=center><td>&nbsp;</td>"
        ' Each down arrow sits in the column under its box. Column 2 is for slot 3, columns 3 and
        ' 4 for slot 7, column 5 for slot 1, columns 6 and 7 for slot 9, and column 8 for slot 5,
        ' which keeps the row at nine columns.
        If Grad < 3 Then
            Y = Y & "<td>&nbsp;</td>"
        Else

            Y = Y & "<td><img SRC='" & SystemPfad & "\arr_d.png'></td>"
        End If

        ' 4. Reihe in der Mitte

        If Grad < 7 Then
            Y = Y & "<td colspan=2>&nbsp;</td>"
        Else
            Y = Y & "<td colspan=2><img SRC='" & SystemPfad & "\arr_d.png'></td>"
        End If

        ' Slot 1's arrow has no Grad check, matching its box. It is aligned to the top so it meets
        ' the box above.
        Y = Y & "<td valign=top><img SRC='" & SystemPfad & "\arr_d.png'></td>"

        ' 4. Reihe gerade rechts mittleres Paar
        If Grad < 9 Then
            Y = Y & "<td colspan=2>&nbsp;</td>"
        Else
            Y = Y & "<td colspan=2><img SRC='" & SystemPfad & "\arr_d.png'></td>"
        End If

        If Grad < 5 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            Y = Y & "<td><img SRC='" & SystemPfad & "\arr_d.png'></td>"
        End If
        Y = Y & "<td>&nbsp;</td></tr>"

        '*********************************************************
        '* jetzt die zweite Reihe mit den oberen Symtomen links und rechts
        '*********************************************************

        Y = Y & "<tr align=center><td>&nbsp;</td>"

        ' 5. reihe rechts, oberes Symtom
        If B_Diag(0) > 0 Then
            ' Only a plus sign is prepared here, because Str already puts the minus on negative
            ' values. B_Diag(0) = 4 shows "+4", -4 shows "-4", and 0 shows "0".
            EU = "+"
        Else
            EU = ""
        End If

        ' Farbe des Feldes Hauptsymptome oben rechts
        BookOfReasons_Link(Q, G_Diag(0))
        ' The central box spans columns 2 to 8. A Zustand above zero replaces the factor's chosen
        ' state Wahl, and the default of 0 keeps Wahl.
        Y = Y & "<td style='border:solid windowtext .5pt' bgcolor='#FFFFD0' colspan=7>" & Link1 & _
                Left(DesName(G_Diag(0)), 99) & ":<br><i>" & Left(ZusName(G_Diag(0), If(Zustand > 0, Zustand, Wahl(G_Diag(0)))), 99) & "</i>"
        ' The value line of the central box appears only with NumberFlag. There is no mark form
        ' here, unlike the surrounding boxes.
        If NumberFlag Then
            Y = Y & "<br>(" & X_Report(41) & EU & Trim(Str(B_Diag(0))) & ")"
        End If
        Y = Y & Link2 & "</td><td>&nbsp;</td></tr>"

        ' 5. Reihe nur die Pfeile
        Y = Y & "<tr align=center><td>&nbsp;</td>"
        ' The up arrows mirror the down-arrow row for the lower slots. Column 2 is for slot 6,
        ' columns 3 and 4 for slot 10, column 5 for slot 2, columns 6 and 7 for slot 8, and column
        ' 8 for slot 4.
        If Grad < 6 Then
            Y = Y & "<td>&nbsp;</td>"
        Else

            Y = Y & "<td><img SRC='" & SystemPfad & "\arr_u.png'></td>"
        End If
        If Grad < 10 Then
            Y = Y & "<td colspan=2>&nbsp;</td>"
        Else
            Y = Y & "<td colspan=2><img SRC='" & SystemPfad & "\arr_u.png'></td>"
        End If
        ' Unlike slot 1's arrow above, slot 2's arrow depends on Grad.
        If Grad < 2 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            Y = Y & "<td><img SRC='" & SystemPfad & "\arr_u.png'></td>"
        End If
        If Grad < 8 Then
            Y = Y & "<td colspan=2>&nbsp;</td>"
        Else
            Y = Y & "<td colspan=2><img SRC='" & SystemPfad & "\arr_u.png'></td>"
        End If
        If Grad < 4 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            Y = Y & "<td><img SRC='" & SystemPfad & "\arr_u.png'></td>"
        End If
        Y = Y & "<td>&nbsp;</td></tr>"

        '*********************************************************
        '* jetzt die 6. Reihe mit den unteren Symtomen links und rechts
        '*********************************************************

        Y = Y & "<tr align=center>"

        ' 6. reihe links mittleres Paar
        If Grad < 6 Then
            ' Slot 6 is placed under slot 3 in columns 1 and 2.
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else
            If B_Diag(6) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(6)))
                Else
                    EU = StrDup(B_Diag(6), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(6)))
            Else
                EU = StrDup((-B_Diag(6)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(6) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            Y = Y & Left(DesName(G_Diag(6)), 99) & ":<br><i>" & Left(ZusName(G_Diag(6), Wahl(G_Diag(6))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If

        ' 6. Reihe in der Mitte
        If Grad < 10 Then
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else
            ' Slot 10's box lies two rows further down, so its connector starts here on column 3's
            ' right edge and runs down to it.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td><td>&nbsp;</td>"
        End If

        ' 4. Reihe rechts Hauptsymptom
        If Grad < 2 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            ' Slot 2 takes the single wide fifth column, directly under the central box, just as
            ' slot 1 does above it.
            If B_Diag(2) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(2)))
                Else
                    EU = StrDup(B_Diag(2), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(2)))
            Else
                EU = StrDup((-B_Diag(2)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(2) > 0 Then
                Y = Y & " bgcolor='#B0E0E0'>"
            Else
                Y = Y & " bgcolor='#F0C0B0'>"
            End If
            Y = Y & Left(DesName(G_Diag(2)), 99) & ":<br><i>" & Left(ZusName(G_Diag(2), Wahl(G_Diag(2))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If

        ' 6. reihe rechts, mittleres Symptom
        If Grad < 8 Then
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else
            ' This is slot 8's connector on the right edge of column 6, leading to its box in the
            ' bottom row.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td><td>&nbsp;</td>"
        End If
        ' Pfeil nach Links erstellen
        If Grad < 4 Then
            ' Blanks fill columns 8 and 9 when slot 4 is not shown.
            Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        Else
            If B_Diag(4) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(4)))
                Else
                    EU = StrDup(B_Diag(4), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(4)))
            Else
                EU = StrDup((-B_Diag(4)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(4) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            Y = Y & Left(DesName(G_Diag(4)), 99) & ":<br><i>" & Left(ZusName(G_Diag(4), Wahl(G_Diag(4))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If
        Y = Y & "</tr>"

        ' 7. Reihe
        Y = Y & "<tr align=center><td>&nbsp;</td><td>&nbsp;</td>"
        ' Pfeil nach Links erstellen
        If Grad < 10 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            ' This row only continues the connectors of slots 10 and 8 between the side boxes and
            ' the bottom row.
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td>"
        End If
        Y = Y & "<td>&nbsp;</td><td>&nbsp;</td>"
        If Grad < 8 Then
            Y = Y & "<td>&nbsp;</td>"
        Else
            Y = Y & "<td style='border-right:solid windowtext 1.25pt'>&nbsp;</td>"
        End If
        Y = Y & "<td>&nbsp;</td><td>&nbsp;</td><td>&nbsp;</td></tr>" 'next row

        ' 8. Reihe
        Y = Y & "<tr align=center><td>&nbsp;</td><td>&nbsp;</td>"

        ' unteres Paar
        If Grad < 10 Then
            ' An empty two-column cell keeps slot 8 in columns 6 and 7 when slot 10 is missing.
            Y = Y & "<td colspan=2></td>"
        Else

            ' Pfeil nach unten erstellen
            If B_Diag(10) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(10)))
                Else
                    EU = StrDup(B_Diag(10), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(10)))
            Else
                EU = StrDup((-B_Diag(10)), "-")
            End If

            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(10) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            Y = Y & Left(DesName(G_Diag(10)), 99) & ":<br><i>" & Left(ZusName(G_Diag(10), Wahl(G_Diag(10))), 99) & _
                    "</i><br>(" & EU & ")</td>"
        End If

        ' unteres Paar
        Y = Y & "<td>&nbsp;</td>"
        ' Slot 8 is the last box in the bottom row. Two trailing blank cells close the row.
        If Grad < 8 Then
            Y = Y & "<td colspan=2></td>"

        Else
            ' Pfeil nach Unten erstellen
            If B_Diag(8) > 0 Then
                If NumberFlag Then
                    EU = "+" & Trim(Str(B_Diag(8)))
                Else
                    EU = StrDup(B_Diag(8), "+")
                End If
            ElseIf NumberFlag Then
                EU = Trim(Str(B_Diag(8)))
            Else
                EU = StrDup((-B_Diag(8)), "-")
            End If
            Y = Y & "<td style='border:solid windowtext .5pt'"
            ' Farbe des Feldes Hauptsymptome
            If P_Diag(8) > 0 Then
                Y = Y & " bgcolor='#B0E0E0' colspan=2>"
            Else
                Y = Y & " bgcolor='#F0C0B0' colspan=2>"
            End If
            Y = Y & Left(DesName(G_Diag(8)), 99) & ":<br><i>" & Left(ZusName(G_Diag(8), Wahl(G_Diag(8))), 99) & "</i><br>(" & EU & ")</td>"
        End If
        ' Symptom unten ganz rechts
        Y = Y & "<td>&nbsp;</td><td>&nbsp;</td></tr>"

        ' Tabelle beenden
        T_Diag = Y & "</table></font>"
    End Sub

    ''' <summary>
    ''' Builds T_Tableau with three kinds of rows. The first row has scenario titles, each merged
    ''' across consecutive scenarios that share the title. The second row has one header cell per
    ''' scenario. After that comes one row per description, where equal neighbouring states are
    ''' merged into one cell.
    ''' </summary>
    Sub Tableau()
        Dim SZaehler As Integer                         ' Laufvariable für Szenarien
        Dim DZaehler As Integer                         ' Laufvariable für Szenarien
        Dim QQ As Integer                               ' Laufvariable
        Dim Fontsize As String
        Dim zz As String                                  ' Tabelleninhalt

        ' Str puts a leading space before a positive number, so an SGrad of 9 gives " 9" and the
        ' style reads "font-size:  9pt". CSS ignores the extra blank.
        Fontsize = Str(SGrad)

        ' Tabellenüberschrift erstellen ...
        zz = "<html><font face='Arial'><table border=1 cellpadding=3 style='font-size: " & Fontsize & "pt;'>"
        zz = zz & "<tr align='center' bgcolor='#C0C0C0'>"
        ' ... Szenarien-Titel im oberen Tableau einfügen
        SZaehler = 0
        ' SzenTab(s, 0) holds the scenario number used to look up the title in SznTitel.
        ' Neighbouring scenarios with the same title become one cell. For example, with three
        ' scenarios titled A, A, B, DZaehler stops at 2 for the first and at 1 for the third.
        Do While SZaehler < SznZahl
            SZaehler = SZaehler + 1
            DZaehler = 0
            ' DZaehler starts at 0, so the first comparison is the scenario with itself and always
            ' matches. DZaehler therefore ends as the length of the run of equal titles.
            Do While (SznTitel(SzenTab(SZaehler, 0)) =
                      SznTitel(SzenTab(SZaehler + DZaehler, 0)) And
                      SZaehler + DZaehler <= SznZahl)
                DZaehler = DZaehler + 1
            Loop
            zz = zz & "<td bgcolor='#1F497D' colspan=" & Trim(Str(DZaehler)) & "><font color='#FFFFFF'>" & SznTitel(SzenTab(SZaehler, 0)) & "</font></td>"
            ' This skips the scenarios already covered by the colspan. Together with the increment
            ' at the top of the loop, the next pass starts at the first scenario with a different
            ' title.
            SZaehler = SZaehler + DZaehler - 1
        Loop

        zz = zz & "</tr>"

        ' Headrow einfügen
        zz = zz & "<tr align='center' bgcolor='#C0C0C0'>"
        For SZaehler = 1 To SznZahl
            ' Str gives a positive number a leading space, so the text comes out as
            ' X_TableauHeadrow, then a blank, then the number, e.g. " 4".
            zz = zz & "<td bgcolor='#000000'><font color='#FFFFFF'>" & X_TableauHeadrow & Str(SzenTab(SZaehler, 0)) & "</font></td>"
        Next SZaehler
        zz = zz & "</tr>"

        ' Symptombeschreibung einfügen
        For DZaehler = 1 To DesZahl
            ' DZaehler is now the description row, and Index(DZaehler) maps it to the factor whose
            ' names and colours are used.
            zz = zz & "<tr align='center'>"
            SZaehler = 0
            Do While SZaehler < SznZahl
                SZaehler = SZaehler + 1
                QQ = 0
                ' This is the same run count as in the title row. QQ starts at 0, compares the
                ' cell with itself and ends as the number of consecutive scenarios with the same
                ' state for this description.
                Do While SzenTab(SZaehler, DZaehler) = SzenTab(SZaehler + QQ, DZaehler)
                    QQ = QQ + 1
                Loop
                ' The cell colour comes from ZusColor for the factor and state and is pasted after
                ' "#". Every cell repeats the description name above the state name, and colspan
                ' covers the merged run.
                zz = zz & "<td bgcolor='#" & ZusColor(Index(DZaehler), SzenTab(SZaehler, DZaehler)) & "' colspan=" & Trim(Str(QQ)) & ">" & DesName(Index(DZaehler)) & ":<br>" &
                     ZusName(Index(DZaehler), SzenTab(SZaehler, DZaehler)) & "</td>"
                ' This moves past the merged scenarios so each scenario is written exactly once
                ' per row.
                SZaehler = SZaehler + QQ - 1
            Loop
            zz = zz & "</tr>"
        Next DZaehler

        zz = zz & "</table></font></html>"

        ' The result is published in one assignment after the table and html tags are closed.
        T_Tableau = zz
    End Sub


End Module
