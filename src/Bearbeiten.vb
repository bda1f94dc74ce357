''' <summary>
''' Builds the editor grids from shared module arrays, prints the matrix onto a Graphics surface,
''' and changes the four-index matrix CIM in place. The in-place changes are ensemble merge, dissent
''' measures, random fill, row-sum normalisation and transposition. CIM(m1, zz, m2, aa) is handled
''' as blocks, one per pair of groups m1 and m2, each ZusZahl(m1) rows by ZusZahl(m2) columns, over
''' DesZahl groups. CIEnsMit, Zufallsmatrix and both dissent routines set CIMFlag, which GenCI,
''' GenCI_Bin and both print routines check before writing any cell value. GenCI and CIMDruck use
''' one row and column per entry; the _Bin variants show one value per block. ExecFilter reads the
''' marks in the grid that ZustandsWahl builds.
''' </summary>
Module Bearbeiten
    'CI-Feld generieren
    Public Sub GenCI(ByVal DatFlag As Boolean)
        'wird nur einmal nach dem Laden eines Projekts oder nach
        'Create ausgefuehrt, wenn das Formularfeld erzeugt werden soll
        Dim m2, m1, zd, zz, aa, x, i, j As Integer
        ' DatFlag decides what the cells show. True shows CIM values as numbers or sign strings.
        ' False shows ergdat values for rows whose AFlag is set and "-" in every other row.
        ' Standard3 reads this grid back by row and column index, so the layout set up here must
        ' stay in step with it.
        Dim LeerFlag As Boolean
        Dim LeerSpax(,) As Boolean
        Dim strText As String

        'GridView-Eigenschaften global einstellen
        With frmEdit.grdEdit
            'Schriftarten global einstellen
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))


            ' x totals the entries of all groups. The rows are two header rows, plus one heading
            ' row and ZusZahl rows per group. The columns are column 0, one per entry, and one
            ' separator column between neighbouring groups. Example: DesZahl 2 with ZusZahl 3 and
            ' 2 gives x = 5, so 9 rows and 7 columns, with the separator at column 4.
            x = 0
            For m1 = 1 To DesZahl
                x = x + ZusZahl(m1)
            Next m1
            .RowCount = x + DesZahl + 2
            .ColumnCount = x + DesZahl

            'Zeile 0 und 1 nicht editierbar
            .Rows(0).ReadOnly = True
            .Rows(1).ReadOnly = True

            'Spalte Nummer 0 nicht editierbar
            .Columns(0).ReadOnly = True

            'Hintergrund fuer Zeilen 0 und 1 grau
            .Rows(0).DefaultCellStyle.BackColor = Color.Silver
            .Rows(1).DefaultCellStyle.BackColor = Color.Silver

            'Hintergrund fuer Spalte Nr. 0 grau
            .Columns(0).DefaultCellStyle.BackColor = Color.Silver
        End With

        ' zd walks the heading row of each group, starting at row 2 and then jumping ZusZahl(m1) +
        ' 1 rows. In the example the headings land on rows 2 and 6. zd - 1 = 4 is the separator
        ' column after the first group; the last group gets no separator because nothing follows
        ' it.
        zd = 1
        For m1 = 1 To DesZahl
            frmEdit.grdEdit.Rows(zd + 1).ReadOnly = True
            frmEdit.grdEdit.Rows(zd + 1).DefaultCellStyle.BackColor = Color.White
            frmEdit.grdEdit.Item(0, zd + 1).Style.BackColor = Color.Silver
            zd = zd + ZusZahl(m1) + 1
            'Spalten Zustandsdeskriptoren
            If m1 < DesZahl Then
                frmEdit.grdEdit.Columns(zd - 1).ReadOnly = True
                frmEdit.grdEdit.Columns(zd - 1).DefaultCellStyle.BackColor = Color.White
            End If
        Next m1

        ' One offset m2 serves both axes, because each group adds exactly one heading row and one
        ' separator column. Its block therefore starts at column m2 and at row m2 + 2. In the
        ' example the diagonal blocks are columns 1-3 by rows 3-5 and columns 5-6 by rows 7-8, and
        ' both become read-only.
        If Diag = 0 Then 'Null in Hauptdiagonale
            m2 = 1
            For m1 = 1 To DesZahl
                For zz = 1 To ZusZahl(m1)
                    For aa = 1 To ZusZahl(m1)
                        frmEdit.grdEdit.Item(m2 + zz - 1, m2 + aa + 1).ReadOnly = True
                        frmEdit.grdEdit.Item(m2 + zz - 1, m2 + aa + 1).Style.BackColor = Color.White
                    Next aa
                Next zz
                m2 = m2 + ZusZahl(m1) + 1
            Next m1
        End If

        For i = 1 To frmEdit.grdEdit.ColumnCount - 1
            frmEdit.grdEdit.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        Next i

        ' In column 0, heading rows show DesName with a colon and entry rows show ZusName indented
        ' by three spaces. That indent is counted again in the corner-text width at the end.
        zd = 1
        For m1 = 1 To DesZahl
            zd = zd + 1
            frmEdit.grdEdit.Item(0, zd).Value = DesName(m1) & ":"
            For zz = 1 To ZusZahl(m1)
                zd = zd + 1
                frmEdit.grdEdit.Item(0, zd).Value = "   " & ZusName(m1, zz)
            Next zz
        Next m1

        ' Header rows 0 and 1 receive the short names. zd skips one extra column between groups,
        ' so the separator columns stay empty as in the layout above.
        zd = 0
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                zd = zd + 1
                frmEdit.grdEdit.Item(zd, 0).Value = DesNameK(m1)
                frmEdit.grdEdit.Item(zd, 1).Value = ZusNameK(m1, zz)
            Next zz
            If m1 < DesZahl Then
                zd = zd + 1
            End If
        Next m1

        'Wenn gewuenscht, leere Sektoren ausschalten
        ReDim LeerSpax(DesZahl, DesZahl)
        ' LeerSpax(m1, m2) is False only when OptLeersektor is on and every value in block (m1,
        ' m2) is zero; such blocks are left blank below. With OptLeersektor off, every block is
        ' True.
        For m1 = 1 To DesZahl
            For m2 = 1 To DesZahl

                LeerFlag = True
                For zz = 1 To ZusZahl(m1)
                    For aa = 1 To ZusZahl(m2)
                        If cim(m1, zz, m2, aa) <> 0 Then LeerFlag = False
                    Next aa
                Next zz
                If OptLeersektor = True And LeerFlag = True Then
                    LeerSpax(m1, m2) = False
                Else
                    LeerSpax(m1, m2) = True
                End If
            Next m2
        Next m1

        'Wenn Matrix schon erstellt wurde
        If CIMFlag = True Then
            ' zd follows the rows exactly as in the label loop. i starts at -1 and steps once per
            ' group, landing on the separator, then once per entry. In the example the first
            ' group's entries get columns 1-3 and the second group's get 5-6. Diagonal blocks are
            ' skipped unless Diag is 1.
            zd = 1
            For m1 = 1 To DesZahl
                zd = zd + 1
                For zz = 1 To ZusZahl(m1)
                    zd = zd + 1
                    i = -1
                    For m2 = 1 To DesZahl
                        i = i + 1
                        For aa = 1 To ZusZahl(m2)
                            i = i + 1
                            If (m1 <> m2 Or Diag = 1) And LeerSpax(m1, m2) = True Then
                                ' In sign mode a value v becomes |v| plus or minus signs, coloured
                                ' green or red, so 2 shows "++" and -3 shows "---"; zero stays
                                ' empty. Number mode uses Str$, which puts a leading space before
                                ' non-negative values.
                                If DatFlag = True Then
                                    If NumberFlag = True Then
                                        strText = Str$(cim(m1, zz, m2, aa))
                                    Else
                                        strText = ""
                                    End If
                                    If Not NumberFlag And cim(m1, zz, m2, aa) > 0 Then
                                        frmEdit.grdEdit.Item(i, zd).Style.ForeColor = Color.Green
                                        strText = StrDup((System.Math.Abs(cim(m1, zz, m2, aa))), "+")
                                    End If
                                    If Not NumberFlag And cim(m1, zz, m2, aa) < 0 Then
                                        frmEdit.grdEdit.Item(i, zd).Style.ForeColor = Color.Red
                                        strText = StrDup((System.Math.Abs(cim(m1, zz, m2, aa))), "-")
                                    End If
                                    frmEdit.grdEdit.Item(i, zd).Value = strText
                                Else
                                    ' Without DatFlag, a row whose AFlag entry is not set shows
                                    ' "-" in every visible cell instead of an ergdat value.
                                    If AFlag(m1, zz) = True Then
                                        frmEdit.grdEdit.Item(i, zd).Value = Str$(ergdat(m1, zz, m2, aa))
                                    Else
                                        frmEdit.grdEdit.Item(i, zd).Value = "-"
                                    End If
                                End If
                            End If
                        Next aa
                    Next m2
                Next zz
            Next m1
        End If

        'erste Spalte nicht scrollbar machen
        frmEdit.grdEdit.Columns(0).Frozen = True

        ' Erste 2 Zeilen nicht scrollbar machen
        frmEdit.grdEdit.Rows(0).Frozen = True
        frmEdit.grdEdit.Rows(1).Frozen = True

        'CurrentCell auf gewuenschte Position setzen
        frmEdit.grdEdit.CurrentCell = frmEdit.grdEdit(0, 0)

        'Alle Zellen deselektieren
        frmEdit.grdEdit.CurrentCell.Selected = False

        'Leerspalten nur bei Matrix-Datei
        If OptLeerspalte = True And DatFlag = True Then
            ' A group's columns are hidden when no row holds a non-zero value in them, that is,
            ' every CIM(m2, aa, m1, zz) is zero. i counts columns exactly as the fill loop does,
            ' separators included. The separator is hidden with its group, except after the last
            ' group. This step runs only when DatFlag is True.
            i = 0
            For m1 = 1 To DesZahl
                LeerFlag = True
                For zz = 1 To ZusZahl(m1)
                    For m2 = 1 To DesZahl
                        For aa = 1 To ZusZahl(m2)
                            If CIM(m2, aa, m1, zz) <> 0 Then LeerFlag = False
                        Next aa
                    Next m2
                Next zz
                For zz = 1 To ZusZahl(m1)
                    i = i + 1
                    If LeerFlag = True Then
                        frmEdit.grdEdit.Columns(i).Visible = False
                    End If
                Next zz
                i = i + 1
                If LeerFlag = True Then
                    If m1 < DesZahl Then
                        frmEdit.grdEdit.Columns(i).Visible = False
                    End If
                End If
            Next m1
        End If

        ' The corner cell holds CIMDateiName cut to the character width of column 0. That width is
        ' the longest label, with ZusName counting three more for its indent, and at least 6.
        ' Example: a longest label of 10 and a 12-character name gives 12 > 8, so the name keeps 5
        ' characters plus "..." for 8 in total.
        strText = CIMDateiName
        m1 = 0
        For m2 = 1 To DesZahl
            If Len(DesName(m2)) > m1 Then m1 = Len(DesName(m2))
            For zz = 1 To ZusZahl(m2)
                If Len(ZusName(m2, zz)) + 3 > m1 Then m1 = Len(ZusName(m2, zz)) + 3
            Next zz
        Next m2
        If m1 < 6 Then m1 = 6
        If Len(strText) > m1 - 2 Then
            strText = Mid(strText, 1, m1 - 5) & "..."
        End If

        'Textfeld oberen Ecke generieren
        frmEdit.grdEdit.Item(0, 0).Style.BackColor = Color.Navy
        frmEdit.grdEdit.Item(0, 0).Style.ForeColor = Color.White
        frmEdit.grdEdit.Item(0, 0).Value = strText

    End Sub

    'Sektorenmatrix auf Drucker darstellen
    Public Sub CIMDruck(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        ' Draws the full matrix into the rectangle x1, y1 to x2, y2. It fits a font size to that
        ' area, writes a title, column headers, row labels and cell values, then frames and rules
        ' the blocks. Names, counts and values are copied into local *D arrays, so empty column
        ' groups can be removed for printing while the module arrays keep their contents.
        Dim Mformat, SGradAlt As Single
        Dim m2, X, m1, zd, zz, m, a, aa, SpalNr, SpalNrInc As Integer
        Dim LeerFlag As Boolean
        Dim LeerSpalMax() As Integer
        Dim SektorLeer(,) As Boolean
        Dim FrmMatrixBrush As New System.Drawing.Pen(Color.Black)
        Dim LeerSpa() As Integer
        Dim strText1 As String
        Dim CurrentX, CurrentY, Fx, Fy, Fence As Single
        Dim HspOut, DesHMax, ZusHMax, DesBMax, ZusBMax, ZusBMax0 As Single
        Dim SpalZahl As Integer
        Dim DesNameD(), ZusNameD(,), DesNameDK(), ZusNameDK(,) As String
        Dim ZusZahlD(), SpalNrD(,,,) As Integer

        ' The local copies hold at most nine entries per group, since the second and fourth bounds
        ' of SpalNrD, ZusNameD and ZusNameDK are 9.
        ReDim ZusZahlD(DesZahl)
        ReDim DesNameD(DesZahl), ZusNameD(DesZahl, 9)
        ReDim DesNameDK(DesZahl), ZusNameDK(DesZahl, 9)
        ReDim SpalNrD(DesZahl, 9, DesZahl, 9)
        ReDim LeerSpa(DesZahl)
        SpalZahl = DesZahl
        For m1 = 1 To DesZahl
            ZusZahlD(m1) = ZusZahl(m1)
        Next m1

        For m1 = 1 To DesZahl
            DesNameD(m1) = DesName(m1)
            DesNameDK(m1) = DesNameK(m1)
            For zz = 1 To ZusZahl(m1)
                ZusNameD(m1, zz) = ZusName(m1, zz)
                ZusNameDK(m1, zz) = ZusNameK(m1, zz)
            Next zz
        Next m1

        'Kopie fuer Matrix aus Bildschirm anfertigen
        For m1 = 1 To DesZahl
            ' LeerSpa maps each printed column group to its original group number. It starts as
            ' the identity and shifts along with removed groups, so the diagonal tests below
            ' compare m1 with LeerSpa(m2) rather than with m2.
            LeerSpa(m1) = m1
        Next m1
        ' Values come from cim while frmEdit.cmdAuf is visible and from ergdat otherwise.
        ' Standard2 makes that button visible after rebuilding the grid with CIM values.
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        If frmEdit.cmdAuf.Visible = True Then
                            SpalNrD(m1, zz, m2, aa) = cim(m1, zz, m2, aa)
                        Else
                            SpalNrD(m1, zz, m2, aa) = ergdat(m1, zz, m2, aa)
                        End If

                    Next aa
                Next m2
            Next zz
        Next m1

        ' Groups are checked from last to first. Removing group m2 shifts only the groups after it
        ' one place left, and those were already checked, so the remaining checks still see
        ' unshifted data. Example: with groups 1-4 and group 2 empty, groups 3 and 4 move to slots
        ' 2 and 3, and SpalZahl drops to 3.
        If OptLeerspalte = True Then
            For m1 = 1 To DesZahl
                m2 = DesZahl + 1 - m1

                LeerFlag = True
                For zz = 1 To ZusZahl(m2)
                    For m = 1 To DesZahl
                        For aa = 1 To ZusZahl(m)
                            If SpalNrD(m, aa, m2, zz) <> 0 Then LeerFlag = False
                        Next aa
                    Next m
                Next zz
                If LeerFlag = True Then
                    If m2 < SpalZahl Then
                        For zz = m2 To SpalZahl - 1
                            For aa = 1 To ZusZahlD(zz + 1)
                                For m = 1 To DesZahl
                                    For SpalNrInc = 1 To ZusZahl(m)
                                        SpalNrD(m, SpalNrInc, zz, aa) = SpalNrD(m, SpalNrInc, zz + 1, aa)
                                    Next SpalNrInc
                                Next m
                            Next aa
                            DesNameD(zz) = DesNameD(zz + 1)
                            DesNameDK(zz) = DesNameDK(zz + 1)
                            ZusZahlD(zz) = ZusZahlD(zz + 1)
                            For aa = 1 To ZusZahlD(zz)
                                ZusNameD(zz, aa) = ZusNameD(zz + 1, aa)
                                ZusNameDK(zz, aa) = ZusNameDK(zz + 1, aa)
                            Next aa
                        Next zz
                    End If
                    For zz = m2 To SpalZahl - 1
                        LeerSpa(zz) = LeerSpa(zz + 1)
                    Next zz
                    SpalZahl = SpalZahl - 1
                End If
            Next m1
        End If

        ' DesHMax is used here as a count: SpalZahl plus all printed entries. The width formula
        ' subtracts SpalZahl again, leaving just the entry columns.
        DesHMax = SpalZahl 'Anzahl aller Spalten (Deskriptoren und Zustaende)
        For m1 = 1 To SpalZahl
            DesHMax = DesHMax + ZusZahlD(m1)
        Next m1

        'Standard-Schriftgrad
        Dim sGradStandardFont As Single = 10 'Punkte
        Dim fontStardardMatrix As Font = New System.Drawing.Font("Arial", sGradStandardFont, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' Heights are measured at 10 pt, and text height grows in proportion to point size. The
        ' height-based size is therefore 10 * area height / line height / (ZusHMax + 2), where
        ' ZusHMax counts the printed rows. Example: a 15-unit line in a 600-unit area with 38 rows
        ' gives 10.
        HspOut = 0
        For m1 = 1 To DesZahl
            If HspOut < g.MeasureString(DesName(m1), fontStardardMatrix).Height Then
                HspOut = g.MeasureString(DesName(m1), fontStardardMatrix).Height
            End If
            For zz = 1 To ZusZahl(m1)
                If HspOut < g.MeasureString(ZusName(m1, zz), fontStardardMatrix).Height Then
                    HspOut = g.MeasureString(ZusName(m1, zz), fontStardardMatrix).Height
                End If
            Next zz
        Next m1

        'Schriftgrad nach der Hoehe
        ZusHMax = DesZahl
        ' ZusHMax counts every printed row except the two header rows that the formula adds: one
        ' heading row per group plus one per entry.
        For m1 = 1 To DesZahl
            ZusHMax = ZusHMax + ZusZahl(m1)
        Next m1
        Mformat = 10 * (y2 - y1) / HspOut / (ZusHMax + 2)

        'Breite der Spalte Deskriptoren
        DesBMax = 0
        ' The label column width is the widest DesName, or ZusName with a five-space indent, at 10
        ' pt. The same indent is used when the row labels are drawn later.
        For m1 = 1 To DesZahl
            If DesBMax < g.MeasureString(DesName(m1), fontStardardMatrix).Width Then DesBMax = g.MeasureString(DesName(m1), fontStardardMatrix).Width
            For zz = 1 To ZusZahl(m1)
                If DesBMax < g.MeasureString("     " & ZusName(m1, zz), fontStardardMatrix).Width Then DesBMax = g.MeasureString("     " & ZusName(m1, zz), fontStardardMatrix).Width
            Next zz
        Next m1

        'Breite eines Spaltensektors ermitteln
        ZusBMax = 0
        ' A column must fit the group short name spread over its entry columns, and each entry
        ' short name less 0.2. The next loop also makes it fit every cell text, and 0.2 is added
        ' back afterwards as padding.
        For m1 = 1 To SpalZahl
            If ZusBMax < g.MeasureString(DesNameDK(m1), fontStardardMatrix).Width / ZusZahlD(m1) Then
                ZusBMax = g.MeasureString(DesNameDK(m1), fontStardardMatrix).Width / ZusZahlD(m1)
            End If
            For zz = 1 To ZusZahlD(m1)
                If ZusBMax < g.MeasureString(ZusNameDK(m1, zz), fontStardardMatrix).Width - 0.2 Then
                    ZusBMax = g.MeasureString(ZusNameDK(m1, zz), fontStardardMatrix).Width - 0.2
                End If
            Next zz
        Next m1

        'Breite eines Spaltensektors, der alle Matrixwerte als Text enthaelt
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To SpalZahl
                    For aa = 1 To ZusZahlD(m2)
                        If NumberFlag = True Then
                            If ZusBMax < g.MeasureString(Trim(Str$(SpalNrD(m1, zz, m2, aa))), fontStardardMatrix).Width Then
                                ZusBMax = g.MeasureString(Trim(Str$(SpalNrD(m1, zz, m2, aa))), fontStardardMatrix).Width
                            End If
                        Else
                            If SpalNrD(m1, zz, m2, aa) > 0 Then
                                If ZusBMax < g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "+"), fontStardardMatrix).Width Then
                                    ZusBMax = g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "+"), fontStardardMatrix).Width
                                End If
                            Else
                                If ZusBMax < g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "-"), fontStardardMatrix).Width Then
                                    ZusBMax = g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "-"), fontStardardMatrix).Width
                                End If
                            End If
                        End If
                    Next aa
                Next m2
            Next zz
        Next m1
        'Spaltensektorenbreite Mindestwert
        ZusBMax = ZusBMax + 0.2

        'Groesstmoeglicher Schriftgrad nach der Breite
        DesHMax = 10 * (x2 - x1) / (DesBMax + (DesHMax - SpalZahl) * ZusBMax + (DesZahl - 1) * HspOut)
        ' DesHMax now holds the width-based size: 10 times the area width, divided by the 10-pt
        ' width of the label column, all entry columns and an HspOut-wide gap between groups.
        ' Example: width 800, labels 100, ten entries of 30 and three groups with HspOut 15 give
        ' 10 * 800 / 430, about 18.6. The smaller of this and the height size is used, capped at
        ' 12.
        If DesHMax < Mformat Then Mformat = DesHMax
        If Mformat > 12 Then Mformat = 12

        ' Once the final size is chosen, row height, label width and column width are measured
        ' again with this font, so all positions below use real text sizes.
        Dim fontMatrix As Font = New System.Drawing.Font("Arial", Mformat, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        HspOut = 0
        For m1 = 1 To SpalZahl
            If HspOut < g.MeasureString(DesName(m1), fontMatrix).Height Then
                HspOut = g.MeasureString(DesName(m1), fontMatrix).Height
            End If
            For zz = 1 To ZusZahl(m1)
                If HspOut < g.MeasureString(ZusName(m1, zz), fontMatrix).Height Then HspOut = g.MeasureString(ZusName(m1, zz), fontMatrix).Height
            Next zz
        Next m1

        DesBMax = 0
        For m1 = 1 To DesZahl
            If DesBMax < g.MeasureString(DesName(m1), fontMatrix).Width Then
                DesBMax = g.MeasureString(DesName(m1), fontMatrix).Width
            End If
            For zz = 1 To ZusZahl(m1)
                If DesBMax < g.MeasureString("     " & ZusName(m1, zz), fontMatrix).Width Then
                    DesBMax = g.MeasureString("     " & ZusName(m1, zz), fontMatrix).Width
                End If
            Next zz
        Next m1

        ZusBMax = 0
        For m1 = 1 To SpalZahl
            If ZusBMax < g.MeasureString(DesNameDK(m1), fontMatrix).Width / ZusZahlD(m1) Then
                ZusBMax = g.MeasureString(DesNameDK(m1), fontMatrix).Width / ZusZahlD(m1)

            End If
            For zz = 1 To ZusZahlD(m1)
                If ZusBMax < g.MeasureString(ZusNameDK(m1, zz), fontMatrix).Width - 0.2 Then
                    ZusBMax = g.MeasureString(ZusNameDK(m1, zz), fontMatrix).Width - 0.2
                End If
            Next zz
        Next m1

        'Breite eines Spaltensektors, der alle Matrixwerte als Text enthaelt
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To SpalZahl
                    For aa = 1 To ZusZahlD(m2)
                        If NumberFlag = True Then
                            If ZusBMax < g.MeasureString(Trim(Str$(SpalNrD(m1, zz, m2, aa))), fontMatrix).Width Then
                                ZusBMax = g.MeasureString(Trim(Str$(SpalNrD(m1, zz, m2, aa))), fontMatrix).Width
                            End If
                        Else
                            If SpalNrD(m1, zz, m2, aa) > 0 Then
                                If ZusBMax < g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "+"), fontMatrix).Width Then
                                    ZusBMax = g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "+"), fontMatrix).Width
                                End If
                            Else
                                If ZusBMax < g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "-"), fontMatrix).Width Then
                                    ZusBMax = g.MeasureString(StrDup(Math.Abs(SpalNrD(m1, zz, m2, aa)), "-"), fontMatrix).Width
                                End If
                            End If
                        End If
                    Next aa
                Next m2
            Next zz
        Next m1
        'Spaltensektorenbreite Mindestwert
        ZusBMax = ZusBMax + 0.2

        'Abstaende zum rechten und unteren Rand
        ZusBMax0 = x2 - x1 - DesBMax
        ' ZusBMax0 and DesHMax become the horizontal and vertical space left after the matrix. The
        ' calculation removes one column per entry, one gap per group, one row plus 1 unit per
        ' heading and entry, the header row and a 52-unit top margin. The title, and with it every
        ' later position, is anchored at Fx = (x1 + ZusBMax0) / 3 and Fy = (y1 + DesHMax) / 2.
        DesHMax = y2 - y1 - HspOut - 52
        For m1 = 1 To DesZahl
            DesHMax = DesHMax - HspOut - 1
            For zz = 1 To ZusZahlD(m1)
                ZusBMax0 = ZusBMax0 - ZusBMax
                DesHMax = DesHMax - HspOut - 1
            Next zz
            If m1 < SpalZahl Then
                ZusBMax0 = ZusBMax0 - HspOut
            End If
        Next m1

        'Textueberschrift positionieren
        Fx = (x1 + ZusBMax0) / 3
        Fy = (y1 + DesHMax) / 2
        g.DrawString("CI-Matrix " & CIMDateiName, fontMatrix, Brushes.Black, Fx, Fy)

        ' The title uses the bold font. Headers, labels and cells are drawn in the regular weight
        ' at the same size.
        fontMatrix = New System.Drawing.Font("Arial", Mformat, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        'Matrix(Spaltenkopf: Deskriptor/Sektorname) positionieren
        CurrentX = DesBMax - ZusBMax + 13
        ' Columns start 13 units right of the label column. CurrentX starts one column early
        ' because it is advanced before each entry is drawn. Each group short name is centred over
        ' its ZusZahlD columns at y 50, with entry names one row lower, and an HspOut gap
        ' separates the groups.
        CurrentY = 50
        For m1 = 1 To SpalZahl
            g.DrawString(DesNameDK(m1), fontMatrix, Brushes.Black, (Fx + CurrentX + ZusBMax + (ZusZahlD(m1) * ZusBMax - g.MeasureString(DesNameDK(m1), fontMatrix).Width) / 2), (Fy + CurrentY))
            For zz = 1 To ZusZahlD(m1)
                CurrentX = CurrentX + ZusBMax
                g.DrawString(ZusNameDK(m1, zz), fontMatrix, Brushes.Black, (Fx + CurrentX + (ZusBMax - g.MeasureString(ZusNameDK(m1, zz), fontMatrix).Width) / 2), (Fy + CurrentY + HspOut + 1))
            Next zz
            If m1 < SpalZahl Then
                CurrentX = CurrentX + HspOut
            End If
        Next m1

        'Matrix(Zeilentitel: Deskriptor/Sektorname) positionieren
        CurrentX = 10
        ' Row labels start below the two header rows, and each heading or entry row is HspOut + 1
        ' units tall.
        CurrentY = 52 + HspOut
        For m1 = 1 To DesZahl
            CurrentY = CurrentY + HspOut + 1
            g.DrawString(DesName(m1), fontMatrix, Brushes.Black, (Fx + CurrentX), (Fy + CurrentY))
            For zz = 1 To ZusZahl(m1)
                CurrentY = CurrentY + HspOut + 1
                g.DrawString("     " & ZusName(m1, zz), fontMatrix, Brushes.Black, (Fx + CurrentX), (Fy + CurrentY))
            Next zz
        Next m1

        ' SektorLeer(m1, m2) is False only for an all-zero block while OptLeersektor is on. Here
        ' m2 counts printed column groups, not original ones.
        ReDim SektorLeer(DesZahl, DesZahl) 'fuer jeden Sektor, ob Inhalte stehen
        For m1 = 1 To DesZahl
            For m2 = 1 To SpalZahl
                LeerFlag = True
                For zz = 1 To ZusZahl(m1)
                    For aa = 1 To ZusZahlD(m2)
                        If SpalNrD(m1, zz, m2, aa) <> 0 Then LeerFlag = False
                    Next aa
                Next zz
                If OptLeersektor = True And LeerFlag = True Then
                    SektorLeer(m1, m2) = False
                Else
                    SektorLeer(m1, m2) = True
                End If
            Next m2
        Next m1

        'Sektorenmatrix positionieren
        Fence = 0
        ' Fence and ZusHMax collect the largest x and y reached by any cell position, drawn or
        ' not, and these size the frames afterwards. Each value is centred in its column and
        ' shifted 0.4 units left.
        ZusHMax = 0
        CurrentY = 52 + HspOut
        For m1 = 1 To DesZahl
            CurrentY = CurrentY + HspOut + 1
            For zz = 1 To ZusZahl(m1)
                CurrentY = CurrentY + HspOut + 1
                CurrentX = DesBMax - ZusBMax + 13
                For m2 = 1 To SpalZahl
                    For aa = 1 To ZusZahlD(m2)
                        CurrentX = CurrentX + ZusBMax
                        If CurrentX > Fence Then Fence = CurrentX
                        If CurrentY > ZusHMax Then ZusHMax = CurrentY
                        If CIMFlag = True And (m1 <> LeerSpa(m2) Or Diag = 1) And SektorLeer(m1, m2) = True Then
                            If NumberFlag = True Then
                                strText1 = Str(SpalNrD(m1, zz, m2, aa))
                            Else
                                strText1 = ""
                            End If
                            If Not NumberFlag And SpalNrD(m1, zz, m2, aa) > 0 Then
                                strText1 = StrDup((System.Math.Abs(SpalNrD(m1, zz, m2, aa))), "+")
                            End If
                            If Not NumberFlag And SpalNrD(m1, zz, m2, aa) < 0 Then
                                strText1 = StrDup((System.Math.Abs(SpalNrD(m1, zz, m2, aa))), "-")
                            End If
                            g.DrawString(strText1, fontMatrix, Brushes.Black, (Fx + CurrentX + (ZusBMax - g.MeasureString(strText1, fontMatrix).Width) / 2 - 0.4), (Fy + CurrentY))
                        End If
                    Next aa
                    If m2 < SpalZahl Then
                        CurrentX = CurrentX + HspOut
                    End If
                Next m2
            Next zz
        Next m1

        'Rahmen zeichnen
        g.DrawRectangle(FrmMatrixBrush, Fx, Fy + 45, Fence + ZusBMax, ZusHMax + HspOut - 45)
        ' The inner frame encloses the cell area. It starts at the right edge of the label column,
        ' below the two header rows, and reaches the same right and bottom edges as the outer
        ' frame.
        g.DrawRectangle(FrmMatrixBrush, Fx + DesBMax + 13, Fy + 52 + 2 * HspOut, Fence + ZusBMax - DesBMax - 13, ZusHMax + HspOut - 52 - 2 * HspOut)

        ' Thin rules are drawn next: a line above each group heading across the label column, and
        ' vertical lines at both sides of each column group in the header area. Inside each drawn
        ' block there is one line per row border and per column border. CurrentY advances by one
        ' heading plus ZusZahl(m1) rows per group.
        CurrentY = 53 + 3 * HspOut
        FrmMatrixBrush.Width = 0.3
        For m1 = 1 To DesZahl
            g.DrawLine(FrmMatrixBrush, Fx, Fy + CurrentY - HspOut - 1, Fx + DesBMax + 13, Fy + CurrentY - HspOut - 1)
            CurrentX = DesBMax + 13

            For m2 = 1 To SpalZahl
                g.DrawLine(FrmMatrixBrush, Fx + CurrentX, Fy + 45, Fx + CurrentX, Fy + 52 + 2 * HspOut)
                g.DrawLine(FrmMatrixBrush, Fx + CurrentX + (ZusBMax * ZusZahlD(m2)), Fy + 45, Fx + CurrentX + (ZusBMax * ZusZahlD(m2)), Fy + 52 + 2 * HspOut)
                If (m1 <> LeerSpa(m2) Or Diag = 1) And SektorLeer(m1, m2) = True Then 'An dieser Stelle werden Trennlinien der Matrix (Zeilen- und Spalten-Linie) auf die Druckposition gezeichnet
                    For zz = 0 To ZusZahl(m1)
                        g.DrawLine(FrmMatrixBrush, Fx + CurrentX, Fy + CurrentY + (zz * (HspOut + 1)), Fx + CurrentX + (ZusBMax * ZusZahlD(m2)), Fy + CurrentY + (zz * (HspOut + 1)))
                    Next zz
                    For aa = 0 To ZusZahlD(m2)
                        g.DrawLine(FrmMatrixBrush, Fx + CurrentX + (ZusBMax * aa), Fy + CurrentY, Fx + CurrentX + (ZusBMax * aa), Fy + CurrentY + (ZusZahl(m1) * (HspOut + 1)))
                    Next aa
                End If
                CurrentX = CurrentX + (ZusBMax * ZusZahlD(m2)) + HspOut
            Next m2
            CurrentY = CurrentY + ((HspOut + 1) * (ZusZahl(m1) + 1))
        Next m1
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt, wenn Ensemblewerte uebernommen werden
    Public Sub CIEnsMit()
        'wird nur einmal nach dem Laden eines Projekts oder nach
        'Create ausgeführt, wenn Daten aus dem Ensemble uebernommen werden
        Dim m1, zz, m2, aa, n As Integer
        ' CIMault holds, for each cell, the sum over all ensemble members. It is sized with
        ' ZusZahlM, which has to cover every ZusZahl value for the loops below to stay in bounds.
        Dim CIMault(DesZahl, ZusZahlM, DesZahl, ZusZahlM) As Integer
        Dim a As String

        'Nullsetzen der Matrix
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        CIMault(m1, zz, m2, aa) = 0
                    Next aa
                Next m2
            Next zz
        Next m1

        'CI-Ensemble aufaddieren
        For n = 1 To EnsZahl
            For m1 = 1 To DesZahl
                For zz = 1 To ZusZahl(m1)
                    For m2 = 1 To DesZahl
                        For aa = 1 To ZusZahl(m2)
                            CIMault(m1, zz, m2, aa) = CIMault(m1, zz, m2, aa) + CIE(n, m1, zz, m2, aa)
                        Next aa
                    Next m2
                Next zz
            Next m1
        Next n

        'Ensembletexte zusammenfuehren
        a = vbCrLf & vbCrLf

        ' Each block text is rebuilt from scratch. For every member with a non-empty text, the
        ' member name, a colon, a blank line, the text and another blank line are appended, so
        ' earlier Texte contents are replaced. Column 0 texts are taken from the last member
        ' alone.
        For m1 = 1 To DesZahl 'Ueberschreiben bereits vorhandener Texte verhindern
            For m2 = 1 To DesZahl
                Texte(m1, m2) = ""
                For n = 1 To EnsZahl
                    If EnsText(n, m1, m2) <> "" Then
                        Texte(m1, m2) = Texte(m1, m2) & EnsName(n) & ":" & a & EnsText(n, m1, m2) & a
                    End If
                Next n
            Next m2
        Next m1
        For m1 = 0 To DesZahl
            Texte(m1, 0) = EnsText(EnsZahl, m1, 0)
        Next m1

        'Matrix uebernehmen
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        CIM(m1, zz, m2, aa) = CIMault(m1, zz, m2, aa)
                    Next aa
                Next m2
            Next zz
        Next m1

        ' CIM has taken the summed values, the caption becomes X_Ensemble_Mittel, and CIMFlag lets
        ' GenCI fill the cells. The member array is shrunk and EnsZahl cleared only after the
        ' summing and text merge, because their data is discarded here.
        CIMDateiName = X_Ensemble_Mittel
        CIMFlag = True

        'generell nur eine Ensemble zulassen
        If EnsZahl > 0 Then
            ReDim CIE(1, 1, 1, 1, 1)
        End If
        EnsZahl = 0
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub ZustandsWahl()
        'Zusatzzustand waehlen
        Dim m1, zz, m2, AktNr As Integer


        ' ZWahl is cleared for every group. The grid lists each group as a silver heading row
        ' followed by one row per entry. Column 1 is where ExecFilter looks for "X" marks, using
        ' row offsets that follow this order.
        For m1 = 1 To DesZahl
            ZWahl(m1) = 0
        Next m1


        With frmZusbest.grdZus

            m2 = 0
            For m1 = 1 To DesZahl
                m2 = m2 + ZusZahl(m1)
            Next m1
            ' There is one row per group heading plus one per entry, starting at row 0; AktNr
            ' begins at -1 and is raised before each use.
            .RowCount = m2 + DesZahl
            .ColumnCount = 2 ' zwei Spalten: Namen und Auswahl
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

            AktNr = -1
            For m1 = 1 To DesZahl
                AktNr = AktNr + 1
                frmZusbest.grdZus.Item(0, AktNr).Value = DesName(m1) & ":"
                frmZusbest.grdZus.Item(0, AktNr).Style.BackColor = Color.Silver
                frmZusbest.grdZus.Item(1, AktNr).Style.BackColor = Color.Silver

                For zz = 1 To ZusZahl(m1)
                    AktNr = AktNr + 1
                    frmZusbest.grdZus.Item(0, AktNr).Value = "   " & ZusName(m1, zz)
                    frmZusbest.grdZus.Item(0, AktNr).Style.BackColor = Color.LightGray
                Next zz
            Next m1

            'CurrentCell auf gewuenschte Position setzen
            frmZusbest.grdZus.CurrentCell = frmZusbest.grdZus(0, 0)

            'Alle Zellen deselektieren
            frmZusbest.grdZus.CurrentCell.Selected = False

        End With

    End Sub

    'Deskriptorebestimmungseditor generieren
    Public Sub GenDzlEdit()
        'Groesse dynamisch berechnen
        With frmDzlEdit
            ' The form takes 80 % of the main window, centred horizontally and placed a third of
            ' the free height from the top. The buttons sit 85 units above its bottom edge, spaced
            ' 38 units apart from cmdDown. cmdNeu and cmdCut sit 90 units apart to its left.
            .Width = frmMain.Width * 0.8
            .Height = frmMain.Height * 0.8

            .Top = CInt((frmMain.Height - .Height) / 3)
            .Left = CInt((frmMain.Width - .Width) / 2)


            .cmdNeu.Top = .Height - 85
            .cmdUp.Top = .Height - 85
            .cmdDown.Top = .Height - 85
            .cmdCut.Top = .Height - 85
            .cmdLeft.Top = .Height - 85
            .cmdRight.Top = .Height - 85
            .cmdEnde.Top = .Height - 85
            .cmdNamen.Top = .Height - 85
            .grpColor.Top = .Height - 95
            .cmdDown.Left = CInt(.Width / 2 - 150)
            .cmdUp.Left = .cmdDown.Left + 38
            .cmdLeft.Left = .cmdUp.Left + 38
            .cmdRight.Left = .cmdLeft.Left + 38
            .cmdNamen.Left = .cmdRight.Left + 38
            .cmdEnde.Left = .cmdNamen.Left + 100
            .grpColor.Left = .cmdEnde.Left + 120
            .cmdNeu.Left = .cmdDown.Left - 90
            .cmdCut.Left = .cmdNeu.Left - 90

        End With


        With frmDzlEdit.grdDzl

            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            ' The grid is a fixed 200 by 10. Row 0 and column 0 are headers, so up to 199 groups
            ' of up to 9 entries fit, matching the 199 by 9 colours that ResetScW resets.
            .RowCount = 200
            .ColumnCount = 10

            Dim AktNr, AktColNr As Integer
            ' An empty project gets two groups with one entry each, so the editor starts with
            ' editable rows. This changes DesZahl, ZusZahl and ZusZahlM for the rest of the
            ' program.
            If DesZahl = 0 Then
                DesZahl = 2
                ZusZahl(1) = 1
                ZusZahl(2) = 1
                ZusZahlM = 1
            End If
            ' Cells to the right of a group's last entry become dark grey and read-only. Column 0,
            ' which holds the group name, is never affected, because AktColNr 0 is never above
            ' ZusZahl.
            For AktNr = 1 To DesZahl
                AktColNr = 0
                Do
                    If AktColNr > ZusZahl(AktNr) Then
                        frmDzlEdit.grdDzl.Item(AktColNr, AktNr).Style.BackColor = Color.DarkGray
                        frmDzlEdit.grdDzl.Item(AktColNr, AktNr).ReadOnly = True
                    End If

                    AktColNr = AktColNr + 1
                Loop Until AktColNr = 10
            Next AktNr

            ' Rows below the last group, up to row 199, are locked and darkened.
            If DesZahl < 199 Then
                For AktNr = DesZahl + 1 To 199
                    .Rows(AktNr).ReadOnly = True
                    .Rows(AktNr).DefaultCellStyle.BackColor = Color.DarkGray
                Next AktNr
            End If

            .Rows(0).DefaultCellStyle.BackColor = Color.Silver
            .Columns(0).DefaultCellStyle.BackColor = Color.LightGray
            .Rows(0).ReadOnly = True
            .Rows(0).Frozen = True
            .Columns(0).Frozen = True

            .Top = 30
            .Left = 20
            .Width = frmDzlEdit.Width - 45
            .Height = frmDzlEdit.Height - 145


            frmDzlEdit.grdDzl.Item(0, 0).Value = X_DzlEdit_DesFeld

            For AktColNr = 1 To .ColumnCount - 1
                frmDzlEdit.grdDzl.Item(AktColNr, 0).Value = X_DzlEdit_msg3 & Str$(AktColNr) & " ]"
            Next AktColNr

            If DesZahl > 0 Then
                Dim r, g, b As Integer ' color to choose as BG color
                For AktNr = 1 To DesZahl
                    ' Each ZusColor entry is read as six hexadecimal digits, two each for red,
                    ' green and blue. The "FFFFFF" that ResetScW writes gives 255, 255, 255, which
                    ' is white.
                    frmDzlEdit.grdDzl.Item(0, AktNr).Value = DesName(AktNr)
                    For AktColNr = 1 To ZusZahl(AktNr)
                        frmDzlEdit.grdDzl.Item(AktColNr, AktNr).Value = ZusName(AktNr, AktColNr)

                        ' so the colors for the cells:
                        r = Convert.ToInt16(Mid(ZusColor(AktNr, AktColNr), 1, 2), 16)
                        g = Convert.ToInt16(Mid(ZusColor(AktNr, AktColNr), 3, 2), 16)
                        b = Convert.ToInt16(Mid(ZusColor(AktNr, AktColNr), 5, 2), 16)
                        frmDzlEdit.grdDzl.Item(AktColNr, AktNr).Style.BackColor = System.Drawing.Color.FromArgb(r, g, b)
                    Next AktColNr
                Next AktNr
            End If

            .CurrentCell = frmDzlEdit.grdDzl(0, 0)
            .CurrentCell.Selected = False

        End With
        ' GrdFlag is cleared once the grid has been built.
        GrdFlag = False
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt, wenn Zufallsmatrix generiert werden soll
    Public Sub Zufallsmatrix()
        ' The general case only fills groups of two to five entries, so a ZusZahlM above 5 stops
        ' with the X_Zufall message before anything changes.
        If ZusZahlM > 5 Then
            MsgBox(X_Zufall)
            Exit Sub
        End If
        Dim zz, m1, m2, aa, ZZahl, N, a, b, c, d, e, f, g, h As Integer
        ' Randomize seeds Rnd from the system timer, so each run draws a different matrix.
        Randomize()
        If OptDesTyp1 = True Then
            For m1 = 1 To DesZahl
                For zz = 1 To ZusZahl(m1)
                    For m2 = 1 To DesZahl
                        ' Each block row gets one zero-sum tuple, drawn uniformly. ZZahl is the
                        ' number of tuples with values in -3..3 whose last value, minus the sum of
                        ' the others, also lies in -3..3. N is a random integer from 1 to ZZahl,
                        ' and c counts accepted tuples until the N-th is stored. Example: two
                        ' entries give 7 tuples, three give 37, four give 231.
                        aa = ZusZahl(m2)
                        If aa = 2 Then
                            ZZahl = 7
                            N = Int((ZZahl * Rnd()) + 1)
                            c = 0
                            For a = -3 To 3
                                b = 0 - a
                                If b > -4 And b < 4 Then
                                    c = c + 1
                                    If c = N Then
                                        CIM(m1, zz, m2, 1) = a
                                        CIM(m1, zz, m2, 2) = b
                                    End If
                                End If
                            Next a
                        End If
                        If aa = 3 Then
                            ZZahl = 37
                            N = Int((ZZahl * Rnd()) + 1)
                            c = 0
                            For a = -3 To 3
                                For b = -3 To 3
                                    d = 0 - a - b
                                    If d > -4 And d < 4 Then
                                        c = c + 1
                                        If c = N Then
                                            CIM(m1, zz, m2, 1) = a
                                            CIM(m1, zz, m2, 2) = b
                                            CIM(m1, zz, m2, 3) = d
                                        End If
                                    End If
                                Next b
                            Next a
                        End If
                        If aa = 4 Then
                            ZZahl = 231
                            N = Int((ZZahl * Rnd()) + 1)
                            c = 0
                            For a = -3 To 3
                                For b = -3 To 3
                                    For d = -3 To 3
                                        e = 0 - a - b - d
                                        If e > -4 And e < 4 Then
                                            c = c + 1
                                            If c = N Then
                                                CIM(m1, zz, m2, 1) = a
                                                CIM(m1, zz, m2, 2) = b
                                                CIM(m1, zz, m2, 3) = d
                                                CIM(m1, zz, m2, 4) = e
                                            End If
                                        End If
                                    Next d
                                Next b
                            Next a
                        End If
                        If aa = 5 Then
                            ZZahl = 1451
                            N = Int((ZZahl * Rnd()) + 1)
                            c = 0
                            For a = -3 To 3
                                For b = -3 To 3
                                    For d = -3 To 3
                                        For e = -3 To 3
                                            f = 0 - a - b - d - e
                                            If f > -4 And f < 4 Then
                                                c = c + 1
                                                If c = N Then
                                                    CIM(m1, zz, m2, 1) = a
                                                    CIM(m1, zz, m2, 2) = b
                                                    CIM(m1, zz, m2, 3) = d
                                                    CIM(m1, zz, m2, 4) = e
                                                    CIM(m1, zz, m2, 5) = f
                                                End If
                                            End If
                                        Next e
                                    Next d
                                Next b
                            Next a
                        End If
                    Next m2
                Next zz
            Next m1
        End If

        ' The other types draw one pair (a, -a) per block. Type 2 puts it in the second row after
        ' a zero first row; type 3 uses it for the first row and its negation for the second. Type
        ' 4 puts a and -a in the corners of the first row, the negated pair in the third row, and
        ' zeros elsewhere. These branches write fixed entry indices, independent of ZusZahl.
        If OptDesTyp2 = True Then
            For m1 = 1 To DesZahl
                For m2 = 1 To DesZahl
                    ZZahl = 7
                    N = Int((ZZahl * Rnd()) + 1)
                    c = 0
                    For a = -3 To 3
                        b = 0 - a
                        If b > -4 And b < 4 Then
                            c = c + 1
                            If c = N Then
                                CIM(m1, 1, m2, 1) = 0
                                CIM(m1, 1, m2, 2) = 0
                                CIM(m1, 2, m2, 1) = a
                                CIM(m1, 2, m2, 2) = b
                            End If
                        End If
                    Next a
                Next m2
            Next m1
        End If

        If OptDesTyp3 = True Then
            For m1 = 1 To DesZahl
                For m2 = 1 To DesZahl
                    ZZahl = 7
                    N = Int((ZZahl * Rnd()) + 1)
                    c = 0
                    For a = -3 To 3
                        b = 0 - a
                        If b > -4 And b < 4 Then
                            c = c + 1
                            If c = N Then
                                CIM(m1, 1, m2, 1) = a
                                CIM(m1, 1, m2, 2) = b
                                CIM(m1, 2, m2, 1) = (0 - a)
                                CIM(m1, 2, m2, 2) = (0 - b)
                            End If
                        End If
                    Next a
                Next m2
            Next m1
        End If

        If OptDesTyp4 = True Then
            For m1 = 1 To DesZahl
                For m2 = 1 To DesZahl
                    ZZahl = 7
                    N = Int((ZZahl * Rnd()) + 1)
                    c = 0
                    For a = -3 To 3
                        b = 0 - a
                        If b > -4 And b < 4 Then
                            c = c + 1
                            If c = N Then
                                CIM(m1, 1, m2, 1) = a
                                CIM(m1, 1, m2, 2) = 0
                                CIM(m1, 1, m2, 3) = b
                                CIM(m1, 2, m2, 1) = 0
                                CIM(m1, 2, m2, 2) = 0
                                CIM(m1, 2, m2, 3) = 0
                                CIM(m1, 3, m2, 1) = (0 - a)
                                CIM(m1, 3, m2, 2) = 0
                                CIM(m1, 3, m2, 3) = (0 - b)
                            End If
                        End If
                    Next a
                Next m2
            Next m1

        End If
        ' With Diag 0, every diagonal block is cleared after filling; GenCI locks those cells and
        ' both print routines skip them. CimMod marks the matrix as changed.
        If Diag = 0 Then ' Null in Hauptdiagonale
            For m1 = 1 To DesZahl
                For zz = 1 To ZusZahl(m1)
                    For aa = 1 To ZusZahl(m1)
                        CIM(m1, zz, m1, aa) = 0
                    Next aa
                Next zz
            Next m1
        End If
        CIMFlag = True
        CimMod = True
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub CIEnsDis_StdDev()
        'wird nur einmal nach dem Laden eines Projekts oder nach
        'Create ausgeführt, wenn Daten aus dem Ensemble uebernommen werden

        Dim m1, zz, m2, aa, n As Integer
        Dim sum, std As Single

        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        ' Each cell becomes the sample standard deviation of the member values,
                        ' rounded half up. The formula is sqrt(n / (n - 1) times the mean of
                        ' squares minus the squared mean). Example: values 1 and 3 give mean 2 and
                        ' mean of squares 5; 5 - 4 = 1, times 2 gives 2, whose root of about 1.41
                        ' is stored as 1. Math.Abs keeps a slightly negative difference out of the
                        ' square root.
                        sum = 0
                        std = 0
                        For n = 1 To EnsZahl
                            sum = sum + CIE(n, m1, zz, m2, aa)
                            std = std + CIE(n, m1, zz, m2, aa) * CIE(n, m1, zz, m2, aa)
                        Next n
                        sum = sum / EnsZahl
                        If EnsZahl > 1 Then
                            std = Math.Sqrt(EnsZahl / (EnsZahl - 1) * Math.Abs(((std / EnsZahl) - (sum * sum))))
                            CIM(m1, zz, m2, aa) = Int(std + 0.5)
                        Else
                            CIM(m1, zz, m2, aa) = 0
                        End If
                    Next aa
                Next m2
            Next zz
        Next m1
        ' The caption combines X_Ensemble_Dissens with the text of the menu item that chose this
        ' measure. CIMFlag lets GenCI show the values.
        CIMDateiName = X_Ensemble_Dissens & " - " & frmMain.mnuEnsDisStdDev.Text
        CIMFlag = True
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub CIEnsDis_Signs()
        'wird nur einmal nach dem Laden eines Projekts oder nach
        'Create ausgeführt, wenn Daten aus dem Ensemble uebernommen werden

        Dim m1, zz, m2, aa, n, a, b As Integer

        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        ' a and b count members with positive and with negative values; zero
                        ' values count for neither. The cell gets the smaller count when both
                        ' signs occur and 0 otherwise. Example: three positive, two negative and
                        ' one zero member give 2. When a equals b, both tests set the same value.
                        a = 0
                        b = 0
                        For n = 1 To EnsZahl
                            If CIE(n, m1, zz, m2, aa) > 0 Then a = a + 1
                            If CIE(n, m1, zz, m2, aa) < 0 Then b = b + 1
                        Next n
                        CIM(m1, zz, m2, aa) = 0
                        If a > 0 And b > 0 And a <= b Then CIM(m1, zz, m2, aa) = a
                        If a > 0 And b > 0 And b <= a Then CIM(m1, zz, m2, aa) = b
                    Next aa
                Next m2
            Next zz
        Next m1
        CIMDateiName = X_Ensemble_Dissens & " - " & frmMain.mnuEnsDisSigns.Text
        CIMFlag = True
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub Standard1()
        Dim m1, zz, m2, aa, zwa As Integer
        Dim owe As Boolean

        ' owe stays True only if every block row already sums to zero, which is the form Standard2
        ' produces; in that case only X_Standard_msg1 is shown. Otherwise JaNein is set to 2 and
        ' frmJaNein is opened.
        owe = True
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    zwa = 0
                    For aa = 1 To ZusZahl(m2)
                        zwa = zwa + CIM(m1, zz, m2, aa)
                    Next aa
                    If zwa <> 0 Then owe = False
                Next m2
            Next zz
        Next m1
        If owe = True Then
            MsgBox(X_Standard_msg1)
        Else
            JaNein = 2
            frmJaNein.Show()
        End If
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub Standard2()
        Dim m1, zz, m2, aa, ggt, a, b As Integer
        Dim g(9) As Boolean, gv As Boolean

        ' g(k) becomes True when some group with k entries has a block row, in any row, whose sum
        ' is not divisible by k. g(1) is never set, since every sum is divisible by 1.
        For zz = 2 To 9
            g(zz) = False
        Next zz

        'Test, welche ZusZahl abzudividieren ist oder ungleich Null bleiben muss
        For zz = 1 To DesZahl
            gv = False
            For m1 = 1 To DesZahl
                For m2 = 1 To ZusZahl(m1)
                    ggt = 0
                    For aa = 1 To ZusZahl(zz)
                        ggt = ggt + CIM(m1, m2, zz, aa)
                    Next aa
                    If (ggt Mod ZusZahl(zz)) <> 0 Then
                        gv = True
                    End If
                Next m2
            Next m1
            If gv = True Then g(ZusZahl(zz)) = True
        Next zz
        ' Counts whose multiples are already marked are dropped, so the product stays small but is
        ' still divisible by every marked count. 9 covers 3; 8 covers 4 and 2; 6 covers 3 and 2; 4
        ' covers 2. Example: marks at 2 and 3 give a factor of 6, while marks at 4 and 6 give 24.
        If g(9) = True Then g(3) = False
        If g(8) = True Then g(4) = False : g(2) = False
        If g(6) = True Then g(3) = False : g(2) = False
        If g(4) = True Then g(2) = False

        'Faktor(ggt) fuer die Sektoren ermitteln
        ggt = 1
        For zz = 2 To 9
            If g(zz) = True Then ggt = zz * ggt
        Next zz

        'Sektoren mit Standardformat bilden

        For zz = 1 To DesZahl
            ' Multiplying every value by ggt keeps their ratios. It also makes every block row sum
            ' divisible by its group's count, whether or not that count was marked.
            For m1 = 1 To ZusZahl(zz)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        CIM(zz, m1, m2, aa) = ggt * CIM(zz, m1, m2, aa)
                    Next aa
                Next m2
            Next m1
        Next zz

        'Korrigieren
        For zz = 1 To DesZahl
            ' Subtracting each block row's mean makes its sum zero, and the integer division is
            ' exact after the scaling. Example: a three-entry block row 2, 0, 0 sums to 2, marks
            ' g(3), is scaled to 6, 0, 0 with mean 2, and becomes 4, -2, -2.
            For m1 = 1 To ZusZahl(zz)
                For m2 = 1 To DesZahl
                    ggt = 0
                    For aa = 1 To ZusZahl(m2)
                        ggt = ggt + CIM(zz, m1, m2, aa)
                    Next aa
                    ggt = ggt \ ZusZahl(m2)
                    For aa = 1 To ZusZahl(m2)
                        CIM(zz, m1, m2, aa) = CIM(zz, m1, m2, aa) - ggt
                    Next aa
                Next m2
            Next m1
        Next zz
        ' The grid is rebuilt for the active coding, using GenCI with CIM values or GenCI_Bin, and
        ' the editor buttons are shown. A visible cmdAuf also makes CIMDruck print CIM rather than
        ' ergdat.
        CimMod = True
        ModSave = True

        'Matrix wieder aufbauen
        If OptDesTyp1 = True Then
            GenCI(True)
        Else
            GenCI_Bin()
        End If

        frmEdit.Show()
        frmEdit.cmdAuf.Visible = True
        frmEdit.cmdAb.Visible = True
        frmEdit.cmdEnde.Visible = True
        frmEdit.cmdDruck.Visible = True
        CimOpen = True
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub Standard3()
        Dim s As Integer
        Dim g As Integer
        Dim p As Integer
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        Dim z As Integer

        With frmEdit.grdEdit

            ' The grid is hidden while every cell is deselected and then marked, and shown again
            ' at the end. Selection is the only output: the cells of block rows whose sum is not
            ' zero end up selected.
            .Visible = False

            For i = 0 To .RowCount - 1
                For x = 0 To .ColumnCount - 1

                    frmEdit.grdEdit.Item(x, i).Selected = False

                Next x
            Next i




            ' s and y follow the GenCI layout. s skips one heading row per group, and y starts at
            ' -1 and skips the separator column before each group, so z sums the cells of exactly
            ' one block row.
            s = 1
            For p = 1 To DesZahl
                s = s + 1
                For g = 1 To ZusZahl(p)
                    s = s + 1
                    y = -1
                    For x = 1 To DesZahl
                        y = y + 1
                        z = 0
                        For i = 1 To ZusZahl(x)
                            y = y + 1
                            ' Row sums are taken from the displayed cells, read as the editor
                            ' saves them: in sign mode the sign count, negative when red. The
                            ' column indices follow the GenCI layout.
                            If NumberFlag Then
                                z = z + Val(frmEdit.grdEdit.Item(y, s).Value)
                            ElseIf frmEdit.grdEdit.Item(y, s).Style.ForeColor = Color.Red Then
                                z = z - Len(frmEdit.grdEdit.Item(y, s).Value)
                            Else
                                z = z + Len(frmEdit.grdEdit.Item(y, s).Value)
                            End If
                        Next i

                        ' Sektoren mit Zeilensumme ungleich Null markieren
                        If Not z = 0 Then
                            ' After the inner loop, y points at the group's last column, so y + i
                            ' - ZusZahl(x) runs from its first column to its last.
                            For i = 1 To ZusZahl(x)
                                frmEdit.grdEdit.Item(y + i - ZusZahl(x), s).Selected = True
                            Next i
                        End If
                    Next x
                Next g
            Next p
            .Visible = True
        End With
    End Sub


    'Unterprogramm wird gerufen, wenn die Matrix transponiert werden soll
    Public Sub Transponieren()
        ' Textinhalte werden mit transponiert
        Dim m1, zz, m2, aa, a, b, c, d, n As Integer
        ' The two 10 by 10 buffers hold one block and its mirror block, so groups may have at most
        ' nine entries.
        Dim CIMa(9, 9), CIE1(9, 9) As Integer
        Dim Atext As String

        'Einfache CIM
        If EnsZahl = 0 Then
            'Tauschen einfachen CIM
            For m1 = 1 To DesZahl
                'Temporaeres Sektor Feld generieren
                For b = m1 To DesZahl
                    ' Block (m1, b) and the transpose of block (b, m1) trade places. Both are read
                    ' into buffers before either is written, which also lets a diagonal block (b =
                    ' m1) be transposed in place. Example: CIM(1, 2, 3, 1) ends up holding the old
                    ' CIM(3, 1, 1, 2).
                    For zz = 1 To ZusZahl(m1)
                        For d = 1 To ZusZahl(b)
                            CIMa(zz, d) = CIM(m1, zz, b, d)
                            CIE1(d, zz) = CIM(b, d, m1, zz)
                        Next d
                    Next zz
                    ' Zurueckschreiben
                    For zz = 1 To ZusZahl(m1)
                        For d = 1 To ZusZahl(b)
                            CIM(m1, zz, b, d) = CIE1(d, zz)
                            CIM(b, d, m1, zz) = CIMa(zz, d)
                        Next d
                    Next zz
                Next b
            Next m1
            ' Block texts are swapped between (m1, b) and (b, m1) only when EssayFlag is set.
            ' Diagonal texts and column-0 texts stay where they are.
            If EssayFlag = True Then
                ' Textinhalt nur bei aktivem Essay anwenden.
                For m1 = 1 To DesZahl - 1
                    For b = m1 + 1 To DesZahl
                        Atext = Texte(m1, b)
                        Texte(m1, b) = Texte(b, m1)
                        Texte(b, m1) = Atext
                    Next b
                Next m1
            End If
        End If

        'CIE-Transponieren
        If EnsZahl > 0 Then
            ' With ensemble data, each member's array and texts are transposed the same way, and
            ' CIM itself is left unchanged. Member texts are swapped regardless of EssayFlag.
            For n = 1 To EnsZahl
                For m1 = 1 To DesZahl
                    'Temporaeres Sektor Feld generieren
                    For b = m1 To DesZahl
                        For zz = 1 To ZusZahl(m1)
                            For d = 1 To ZusZahl(b)
                                CIMa(zz, d) = CIE(n, m1, zz, b, d)
                                CIE1(d, zz) = CIE(n, b, d, m1, zz)
                            Next d
                        Next zz
                        ' Zurueckschreiben
                        For zz = 1 To ZusZahl(m1)
                            For d = 1 To ZusZahl(b)
                                CIE(n, m1, zz, b, d) = CIE1(d, zz)
                                CIE(n, b, d, m1, zz) = CIMa(zz, d)
                            Next d
                        Next zz
                    Next b
                Next m1
            Next n
            For m1 = 1 To DesZahl - 1
                For b = m1 + 1 To DesZahl
                    For n = 1 To EnsZahl
                        Atext = EnsText(n, m1, b)
                        EnsText(n, m1, b) = EnsText(n, b, m1)
                        EnsText(n, b, m1) = Atext
                    Next n
                Next b
            Next m1
        End If
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub GenCI_Bin()
        'Formularfeld bei binaerer Codierung
        'wird nur einmal nach dem Laden eines Projekts oder nach
        'Create ausgefuehrt, wenn das Formularfeld erzeugt werden soll

        Dim zd, m1, m2, zz, aa As Integer
        ' The grid has one row and one column per group. Each cell shows a single value from its
        ' block, at column m2 and row m1: CIM(m1, 2, m2, 2) for types 2 and 3, and CIM(m1, 3, m2,
        ' 3) for type 4.
        Dim LeerFlag As Boolean
        Dim LeerSpax(,) As Boolean
        Dim strText As String
        Dim intraValue As Integer
        With frmEdit.grdEdit
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            .GridColor = Color.LightGray
            .RowCount = DesZahl + 1
            .ColumnCount = DesZahl + 1
            .Rows(0).ReadOnly = True
            .Columns(0).ReadOnly = True
            .Rows(0).DefaultCellStyle.BackColor = Color.Silver
            .Columns(0).DefaultCellStyle.BackColor = Color.Silver
            For m1 = 1 To DesZahl
                .Rows(m1).DefaultCellStyle.BackColor = Color.White
                frmEdit.grdEdit.Item(0, m1).Style.BackColor = Color.Silver
            Next m1
            ' With Diag 0, only the diagonal cells are locked, one per group.
            If Diag = 0 Then 'Null in Hauptdiagonale
                For m1 = 1 To DesZahl
                    frmEdit.grdEdit.Item(m1, m1).ReadOnly = True
                Next m1
            End If
            For m1 = 1 To .ColumnCount - 1
                .Columns(m1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
            Next m1
            'DesName eintragen
            For m1 = 1 To DesZahl
                frmEdit.grdEdit.Item(0, m1).Value = DesName(m1)
            Next m1
            'DesNameK eintragen
            For m1 = 1 To DesZahl
                frmEdit.grdEdit.Item(m1, 0).Value = DesNameK(m1)
            Next m1

            'Wenn gewuenscht, leere Sektoren ausschalten
            ReDim LeerSpax(DesZahl, DesZahl)
            ' The empty test covers every value of a block, not only the one value this grid
            ' shows.
            For m1 = 1 To DesZahl
                For m2 = 1 To DesZahl
                    LeerFlag = True
                    For zz = 1 To ZusZahl(m1)
                        For aa = 1 To ZusZahl(m2)
                            If CIM(m1, zz, m2, aa) <> 0 Then LeerFlag = False
                        Next aa
                    Next zz
                    If OptLeersektor = True And LeerFlag = True Then
                        LeerSpax(m1, m2) = False
                    Else
                        LeerSpax(m1, m2) = True
                    End If
                Next m2
            Next m1

            'Wenn Matrix schon erstellt wurde
            If CIMFlag = True Then
                For m1 = 1 To DesZahl
                    For m2 = 1 To DesZahl
                        If (m1 <> m2 Or Diag = 1) And LeerSpax(m1, m2) = True Then
                            ' Numbers and sign strings are rendered as in GenCI: |v| plus or minus
                            ' signs coloured green or red, or Str$ text in number mode.
                            If OptDesTyp2 Or OptDesTyp3 Then intraValue = CIM(m1, 2, m2, 2)
                            If OptDesTyp4 Then intraValue = CIM(m1, 3, m2, 3)
                            If NumberFlag = True Then
                                strText = Str$(intraValue)
                            Else
                                strText = ""
                            End If
                            If Not NumberFlag And intraValue > 0 Then
                                frmEdit.grdEdit.Item(m2, m1).Style.ForeColor = Color.Green
                                strText = StrDup((System.Math.Abs(intraValue)), "+")
                            End If
                            If Not NumberFlag And intraValue < 0 Then
                                frmEdit.grdEdit.Item(m2, m1).Style.ForeColor = Color.Red
                                strText = StrDup((System.Math.Abs(intraValue)), "-")
                            End If
                            frmEdit.grdEdit.Item(m2, m1).Value = strText
                        End If
                    Next m2
                Next m1
            End If

            'erste Spalte nicht scrollbar machen
            .Columns(0).Frozen = True

            ' Erste Zeile nicht scrollbar machen
            .Rows(0).Frozen = True

            'CurrentCell auf gewuenschte Position setzen
            frmEdit.grdEdit.CurrentCell = frmEdit.grdEdit(0, 0)

            'Alle Zellen deselektieren
            frmEdit.grdEdit.CurrentCell.Selected = False

            'Leerspalten ausblenden
            If OptLeerspalte = True Then
                ' A group's column is hidden when its shown value is zero in every row; zz is
                ' reused here to hold that value. Unlike GenCI, this step does not depend on
                ' DatFlag.
                For m1 = 1 To DesZahl
                    LeerFlag = True
                    For m2 = 1 To DesZahl
                        If OptDesTyp2 Or OptDesTyp3 Then zz = CIM(m2, 2, m1, 2)
                        If OptDesTyp4 Then zz = CIM(m2, 3, m1, 3)
                        If zz <> 0 Then LeerFlag = False

                    Next m2
                    If LeerFlag = True Then
                        frmEdit.grdEdit.Columns(m1).Visible = False
                    End If
                Next m1
            End If

            ' The corner text follows the same rule as in GenCI, but only DesName lengths count,
            ' because this grid has no indented entry labels.
            strText = CIMDateiName
            m1 = 0
            For m2 = 1 To DesZahl
                If Len(DesName(m2)) > m1 Then m1 = Len(DesName(m2))
            Next m2
            If m1 < 6 Then m1 = 6
            If Len(strText) > m1 - 2 Then
                strText = Mid(strText, 1, m1 - 5) & "..."
            End If

            'Textfeld oberen Ecke generieren
            frmEdit.grdEdit.Item(0, 0).Style.BackColor = Color.Navy
            frmEdit.grdEdit.Item(0, 0).Style.ForeColor = Color.White
            frmEdit.grdEdit.Item(0, 0).Value = strText
        End With
    End Sub

    'Unterprogramm wird nur einmal ausgefuehrt
    Public Sub CIMDruck_bin(ByVal g As Graphics, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        ' Prints the compact form: one row and one column per group, with one shown value per
        ' block, taken directly from CIM. Empty column groups are removed with the same
        ' back-to-front shifting as in CIMDruck.
        Dim Mformat, SGradAlt As Single

        Dim m1, zz, m2, aa, m, SpalNr, SpalNrInc As Integer
        Dim LeerFlag As Boolean
        Dim LeerSpalMax() As Integer
        Dim SektorLef As Boolean
        Dim FrmMatrixBrush As New System.Drawing.Pen(Color.Black)
        Dim LeerSpa() As Integer
        Dim strText As String = ""
        Dim CurrentX, CurrentY, Fx, Fy As Single
        Dim HspOut, DesHMax, ZusHMax, DesBMax, ZusBMax, ZusBMax0 As Single
        Dim SpalZahl As Integer
        Dim DesNameD(), ZusNameD(,), DesNameDK(), ZusNameDK(,) As String
        Dim ZusZahlD(), SpalNrD(,,,) As Integer



        ReDim ZusZahlD(DesZahl)
        ReDim SpalNrD(DesZahl, 9, DesZahl, 9), DesNameD(DesZahl), ZusNameD(DesZahl, 9), DesNameDK(DesZahl), ZusNameDK(DesZahl, 9)
        ReDim LeerSpa(DesZahl)

        SpalZahl = DesZahl
        For m1 = 1 To DesZahl
            ZusZahlD(m1) = ZusZahl(m1)
        Next m1
        For m1 = 1 To DesZahl
            DesNameD(m1) = DesName(m1)
            DesNameDK(m1) = DesNameK(m1)
            For zz = 1 To ZusZahl(m1)
                ZusNameD(m1, zz) = ZusName(m1, zz)
                ZusNameDK(m1, zz) = ZusNameK(m1, zz)
            Next zz
        Next m1

        'Kopie der Matrix anfertigen
        For m1 = 1 To DesZahl
            LeerSpa(m1) = m1
        Next m1
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        SpalNrD(m1, zz, m2, aa) = CIM(m1, zz, m2, aa)
                    Next aa
                Next m2
            Next zz
        Next m1

        ' As in CIMDruck, the last group is checked first and later groups shift left, while
        ' LeerSpa keeps the original group numbers for the diagonal test.
        If OptLeerspalte = True Then
            For m1 = 1 To DesZahl
                m2 = DesZahl + 1 - m1
                LeerFlag = True
                For zz = 1 To ZusZahl(m2)
                    For m = 1 To DesZahl
                        For aa = 1 To ZusZahl(m)
                            If SpalNrD(m, aa, m2, zz) <> 0 Then LeerFlag = False
                        Next aa
                    Next m
                Next zz
                If LeerFlag = True Then
                    If m2 < SpalZahl Then
                        For zz = m2 To SpalZahl - 1
                            For aa = 1 To ZusZahlD(zz + 1)
                                For m = 1 To DesZahl
                                    For SpalNrInc = 1 To ZusZahl(m)
                                        SpalNrD(m, SpalNrInc, zz, aa) = SpalNrD(m, SpalNrInc, zz + 1, aa)
                                    Next SpalNrInc
                                Next m
                            Next aa
                            DesNameD(zz) = DesNameD(zz + 1)
                            DesNameDK(zz) = DesNameDK(zz + 1)
                            ZusZahlD(zz) = ZusZahlD(zz + 1)
                            For aa = 1 To ZusZahlD(zz)
                                ZusNameD(zz, aa) = ZusNameD(zz + 1, aa)
                                ZusNameDK(zz, aa) = ZusNameDK(zz + 1, aa)
                            Next aa
                        Next zz
                    End If
                    For zz = m2 To SpalZahl - 1
                        LeerSpa(zz) = LeerSpa(zz + 1)
                    Next zz
                    SpalZahl = SpalZahl - 1
                End If
            Next m1
        End If

        'Standard-Schriftgrad
        HspOut = 0
        ' The height-based size is worked out at 10 pt as in CIMDruck, here for DesZahl rows plus
        ' one header row. Example: 600 units of height, 15-unit lines and 9 groups give 10 * 600 /
        ' 15 / 10 = 40 before the width limit and the cap of 12.
        Dim fontStardardMatrix As Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        For m1 = 1 To DesZahl
            If HspOut < g.MeasureString(DesName(m1), fontStardardMatrix).Height Then
                HspOut = g.MeasureString(DesName(m1), fontStardardMatrix).Height
            End If
        Next m1

        'Schriftgrad nach der Hoehe
        Mformat = 10 * (y2 - y1) / HspOut / (DesZahl + 1)

        'Breite der Spalte mit den Deskriptornamen
        DesBMax = 0
        For m1 = 1 To DesZahl
            If DesBMax < g.MeasureString(DesName(m1), fontStardardMatrix).Width Then
                DesBMax = g.MeasureString(DesName(m1), fontStardardMatrix).Width
            End If
        Next m1
        DesBMax = DesBMax + 0.5

        'Breite einer Spalte, die Kurznamen und Zahlen wiedergibt
        ZusBMax = 0
        For m1 = 1 To SpalZahl
            If ZusBMax < g.MeasureString(DesNameDK(m1), fontStardardMatrix).Width Then
                ZusBMax = g.MeasureString(DesNameDK(m1), fontStardardMatrix).Width
            End If
        Next m1
        ' Each column must fit every group short name and every shown value, as a number or as
        ' signs. 0.5 is added as padding, as for the label column.
        For m1 = 1 To DesZahl
            For zz = 1 To SpalZahl
                If OptDesTyp2 Or OptDesTyp3 Then
                    If NumberFlag = True Then
                        strText = Trim(Str$(SpalNrD(m1, 2, zz, 2)))
                    ElseIf SpalNrD(m1, 2, zz, 2) > 0 Then
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 2, zz, 2))), "+")
                    Else
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 2, zz, 2))), "-")
                    End If
                End If
                If OptDesTyp4 Then
                    If NumberFlag = True Then
                        strText = Trim(Str$(SpalNrD(m1, 3, zz, 3)))
                    ElseIf SpalNrD(m1, 3, zz, 3) > 0 Then
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 3, zz, 3))), "+")
                    Else
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 3, zz, 3))), "-")
                    End If
                End If
                If ZusBMax < g.MeasureString(strText, fontStardardMatrix).Width Then
                    ZusBMax = g.MeasureString(strText, fontStardardMatrix).Width
                End If
            Next zz
        Next m1
        ZusBMax = ZusBMax + 0.5

        'Groesstmoeglicher Schriftgrad nach der Breite
        ZusBMax0 = 10 * (x2 - x1) / (DesBMax + SpalZahl * ZusBMax)
        ' ZusBMax0 holds the width-based size: 10 times the width over the label column plus one
        ' column per printed group. The smaller of the two sizes wins, capped at 12.
        If ZusBMax0 < Mformat Then Mformat = ZusBMax0
        If Mformat > 12 Then Mformat = 12

        'Schriftart laden
        Dim fontMatrix As Font = New System.Drawing.Font("Arial", Mformat, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        HspOut = 0
        For m1 = 1 To DesZahl
            If HspOut < g.MeasureString(DesName(m1), fontMatrix).Height Then
                HspOut = g.MeasureString(DesName(m1), fontMatrix).Height
            End If
        Next m1

        DesBMax = 0 'Breite der Spalte mit den Deskriptornamen
        For m1 = 1 To DesZahl
            If DesBMax < g.MeasureString(DesName(m1), fontMatrix).Width Then
                DesBMax = g.MeasureString(DesName(m1), fontMatrix).Width
            End If
        Next m1
        DesBMax = DesBMax + 0.5

        ZusBMax = 0
        For m1 = 1 To SpalZahl
            If ZusBMax < g.MeasureString(DesNameDK(m1), fontMatrix).Width Then
                ZusBMax = g.MeasureString(DesNameDK(m1), fontMatrix).Width
            End If
        Next m1
        For m1 = 1 To DesZahl
            For zz = 1 To SpalZahl
                If OptDesTyp2 Or OptDesTyp3 Then
                    If NumberFlag = True Then
                        strText = Trim(Str$(SpalNrD(m1, 2, zz, 2)))
                    ElseIf SpalNrD(m1, 2, zz, 2) > 0 Then
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 2, zz, 2))), "+")
                    Else
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 2, zz, 2))), "-")
                    End If
                End If
                If OptDesTyp4 Then
                    If NumberFlag = True Then
                        strText = Trim(Str$(SpalNrD(m1, 3, zz, 3)))
                    ElseIf SpalNrD(m1, 3, zz, 3) > 0 Then
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 3, zz, 3))), "+")
                    Else
                        strText = StrDup((System.Math.Abs(SpalNrD(m1, 3, zz, 3))), "-")
                    End If
                End If
                If ZusBMax < g.MeasureString(strText, fontMatrix).Width Then
                    ZusBMax = g.MeasureString(strText, fontMatrix).Width
                End If
            Next zz
        Next m1
        ZusBMax = ZusBMax + 0.5

        'Textueberschrift positionieren
        Fx = (x2 - x1) - DesBMax - SpalZahl * ZusBMax
        ' Fx and Fy first hold the free width and height left after the matrix. They then become
        ' the drawing origin: a third of the horizontal leftover and half of the vertical
        ' leftover, offset by x1 and y1.
        Fy = (y2 - y1) - HspOut - 52 - DesZahl * (HspOut + 1)

        Fx = (x1 + Fx) / 3
        Fy = (y1 + Fy) / 2
        g.DrawString("CI-Matrix " & CIMDateiName, fontMatrix, Brushes.Black, Fx, Fy)

        'Spaltenkopf: Deskriptor positionieren
        fontMatrix = New System.Drawing.Font("Arial", Mformat, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' The headers start 13 units right of the label column at y 50, and each short name is
        ' centred in its column.
        CurrentX = DesBMax + 13
        CurrentY = 50
        For m1 = 1 To SpalZahl
            g.DrawString(DesNameDK(m1), fontMatrix, Brushes.Black, (Fx + CurrentX + (ZusBMax - g.MeasureString(DesNameDK(m1), fontMatrix).Width) / 2), (Fy + CurrentY))
            If m1 < SpalZahl Then
                CurrentX = CurrentX + ZusBMax
            End If
        Next m1

        'Matrix(Zeilentitel: Deskriptor) positionieren
        CurrentX = 10
        CurrentY = 52
        For m1 = 1 To DesZahl
            CurrentY = CurrentY + HspOut + 1
            g.DrawString(DesName(m1), fontMatrix, Brushes.Black, Fx + CurrentX, Fy + CurrentY)
        Next m1

        DesHMax = 0
        ZusHMax = 0
        CurrentY = 52
        ' SpalNr is the entry index of the shown value: 3 for type 4, otherwise 2. It drives the
        ' OptLeersektor test, which here skips cells whose shown value is zero. DesHMax and
        ' ZusHMax collect the largest x and y of the drawn cells and size the two frames.
        If OptDesTyp4 Then SpalNr = 3 Else SpalNr = 2
        For m1 = 1 To DesZahl
            CurrentY = CurrentY + HspOut + 1
            CurrentX = DesBMax + 13
            For m2 = 1 To SpalZahl
                If CIMFlag = True And (m1 <> LeerSpa(m2) Or Diag = 1) And (OptLeersektor = False Or SpalNrD(m1, SpalNr, m2, SpalNr) <> 0) Then
                    If OptDesTyp2 Or OptDesTyp3 Then
                        If NumberFlag Then
                            strText = Str$(SpalNrD(m1, 2, m2, 2))
                        Else : strText = ""
                        End If
                        If Not NumberFlag And SpalNrD(m1, 2, m2, 2) > 0 Then
                            strText = StrDup((System.Math.Abs(SpalNrD(m1, 2, m2, 2))), "+")
                        End If
                        If Not NumberFlag And SpalNrD(m1, 2, m2, 2) < 0 Then
                            strText = StrDup((System.Math.Abs(SpalNrD(m1, 2, m2, 2))), "-")
                        End If
                        g.DrawString(strText, fontMatrix, Brushes.Black, (Fx + CurrentX + (ZusBMax - g.MeasureString(strText, fontMatrix).Width) / 2 - 0.4), (Fy + CurrentY))
                    End If
                    If OptDesTyp4 Then
                        If NumberFlag Then
                            strText = Str$(SpalNrD(m1, 3, m2, 3))
                        Else : strText = ""
                        End If
                        If Not NumberFlag And SpalNrD(m1, 3, m2, 3) > 0 Then
                            strText = StrDup((System.Math.Abs(SpalNrD(m1, 3, m2, 3))), "+")
                        End If
                        If Not NumberFlag And SpalNrD(m1, 3, m2, 3) < 0 Then
                            strText = StrDup((System.Math.Abs(SpalNrD(m1, 3, m2, 3))), "-")
                        End If
                        g.DrawString(strText, fontMatrix, Brushes.Black, (Fx + CurrentX + (ZusBMax - g.MeasureString(strText, fontMatrix).Width) / 2 - 0.4), (Fy + CurrentY))
                    End If
                    If CurrentX > DesHMax Then DesHMax = CurrentX
                    If CurrentY > ZusHMax Then ZusHMax = CurrentY
                End If
                CurrentX = CurrentX + ZusBMax
            Next m2
        Next m1
        g.DrawRectangle(FrmMatrixBrush, Fx, Fy + 45, DesHMax + ZusBMax, ZusHMax + HspOut - 45)
        g.DrawRectangle(FrmMatrixBrush, Fx + DesBMax + 13, Fy + 52 + HspOut, DesHMax + ZusBMax - DesBMax - 13, ZusHMax - 52)
    End Sub

    'Deskriptorenbestimmungseditor fuer binaere Codierung generieren
    Public Sub GenDzlEdit_bin()
        ' Builds the full editor first, then hides entry columns 1-9 and narrows the form and the
        ' grid. The button positions that GenDzlEdit sets are recomputed for the 600-unit width,
        ' which is why the call comes first.
        GenDzlEdit()
        Dim AktColNr As Integer
        With frmDzlEdit
            For AktColNr = 1 To 9
                .grdDzl.Columns(AktColNr).Visible = False
            Next AktColNr
            frmDzlEdit.Width = 600
            frmDzlEdit.grdDzl.Width = 550
            .cmdDown.Left = CInt(.Width / 2 - 85)
            .cmdUp.Left = .cmdDown.Left + 38
            .cmdLeft.Left = .cmdUp.Left + 38
            .cmdRight.Left = .cmdLeft.Left + 38
            .cmdNamen.Left = .cmdRight.Left + 38
            .cmdEnde.Left = .cmdNamen.Left + 100
            .cmdNeu.Left = .cmdDown.Left - 90
            .cmdCut.Left = .cmdNeu.Left - 90
        End With
    End Sub

    'Alle Einstellungen und Projektdaten zuruecksetzen
    Public Sub ResetScW()
        ' Restores default options, empties the project, and disables the menu items that act on
        ' project data.
        Dim m1, zz, m2, aa As Integer

        With frmMain
            .mnuCimLaden.Enabled = False
            .mnuSlmLaden.Enabled = False
            .mnuDzlSpeichern.Enabled = False
            .mnuProjectInfo.Enabled = False
            .mnuExport.Enabled = False
            .mnuImportCSV.Enabled = False
            .mnuCiBearbeiten.Enabled = False
            .mnuCISector.Enabled = False
            .mnuBooksWorkbookColumns.Enabled = False
            .mnuBooksWorkbookRows.Enabled = False
            .mnuCiStandard.Enabled = False
            .mnuFaktor.Enabled = False
            .mnuTransponieren.Enabled = False
            .mnuCiEnsMit.Enabled = False
            .mnuCIEnsDis.Enabled = False
            .mnuZufall.Enabled = False
            .mnuZusBest.Enabled = False
            .mnuCiStatAtt.Enabled = False
            .mnuSystemGrid.Enabled = False
            .mnuProfilAnaP.Enabled = False
            .mnuCiEinzel.Enabled = False
            .mnuKonsStat.Enabled = False
            .mnuEinflAna.Enabled = False
            .mnuKommentareZeigen.Enabled = False
            .mnuPresentation.Enabled = False
        End With

        ' SGrad 9 is the font size that GenCI, GenCI_Bin and GenDzlEdit use for their grids.
        SGrad = 9
        LimitZusZahl = 9
        OptAus1 = False
        OptAus2 = False
        OptAus3 = True
        CycleFlag = False
        EssayFlag = False
        OptSort1 = True
        OptSort2 = False
        OptSort3 = False
        OptSort4 = False
        OptSort5 = False
        OptSort6 = False
        OptLeerspalte = False
        OptDesTyp1 = True
        OptDesTyp2 = False
        OptDesTyp3 = False
        OptDesTyp4 = False
        SznZahl = 0
        EnsZahl = 0
        Imax = 0
        KonFlag = False
        ForceFlag = True
        OptSuk = 1
        CIMFlag = False
        ProtFlag = False
        CimMod = False
        DzlMod = False
        CimOpen = False
        Solver = True
        WahlFlag = False
        FilterFlag = False
        N_MonteCarlo = 10000
        frmOptAus.opt4.Checked = True
        frmOptAus.opt5.Enabled = False
        frmOptAus.txtMC.Enabled = False
        EnsFilePath = "\"
        CIMDateiName = ""

        'Namen und Texte loeschen
        For m1 = 1 To DesZahl
            DesName(m1) = ""
            DesNameK(m1) = ""
            For zz = 0 To DesZahl
                Texte(m1, zz) = ""
            Next zz
            For zz = 1 To ZusZahl(m1)
                ZusName(m1, zz) = ""
                ZusNameK(m1, zz) = ""
            Next zz
        Next m1

        'Nullsetzen der Matrix
        For m1 = 1 To DesZahl
            For zz = 1 To ZusZahl(m1)
                For m2 = 1 To DesZahl
                    For aa = 1 To ZusZahl(m2)
                        CIM(m1, zz, m2, aa) = 0
                    Next aa
                Next m2
            Next zz
        Next m1

        ' Names, texts and matrix values were cleared using the current DesZahl and ZusZahl as
        ' loop bounds. Only then are those counts zeroed, because zeroing them first would skip
        ' the clearing.
        For m1 = 1 To DesZahl
            ZusZahl(m1) = 0
        Next m1
        DesZahl = 0

        'Zustandsfarben auf Weiss setzen
        For m1 = 1 To 199
            ' All 199 by 9 colour slots become "FFFFFF", which GenDzlEdit parses as white,
            ' regardless of DesZahl.
            For zz = 1 To 9
                ZusColor(m1, zz) = "FFFFFF"
            Next zz
        Next m1
    End Sub

    'Szenarien nach den gewaehlten Zustaenden filtern
    Public Sub ExecFilter()
        ' Rebuilds SznList and its parallel arrays from the unfiltered *0 arrays. Only scenarios
        ' that match the marks in frmZusbest column 1, the grid built by ZustandsWahl, are kept.
        Dim m1, zz, n, SznNr, ZusNr, ZeilNr As Integer
        Dim SznOK, ZusGewaehlt As Boolean

        SznNr = 0
        For n = 1 To SznZahl0
            SznOK = True
            ZeilNr = 0
            For m1 = 1 To DesZahl
                ' The entry number for group m1 is the single character at position 2 * m1 of the
                ' scenario string. ZeilNr is the grid row of that group's heading, so its entries
                ' sit at ZeilNr + 1 onward.
                ZusNr = Val(Mid(SznList0(n), 2 * m1, 1))
                ZusGewaehlt = False
                For zz = 1 To ZusZahl(m1)
                    If frmZusbest.grdZus.Item(1, ZeilNr + zz).Value = "X" Then ZusGewaehlt = True
                Next zz
                ' A group with no "X" does not filter. Once any entry of a group is marked, the
                ' scenario's own entry for that group must be marked too. Example: with entries 2
                ' and 3 of a group marked, a scenario whose entry for that group is 1 is dropped.
                If ZusGewaehlt And frmZusbest.grdZus.Item(1, ZeilNr + ZusNr).Value <> "X" Then SznOK = False
                ZeilNr = ZeilNr + ZusZahl(m1) + 1
            Next m1
            ' Passing scenarios are copied to the front in their original order, and SznZahl
            ' becomes their count. The *0 arrays are not changed, so filtering can be repeated
            ' with new marks.
            If SznOK Then
                SznNr = SznNr + 1
                SznList(SznNr) = SznList0(n)
                gList(SznNr) = gList0(n)
                KO(SznNr) = KO0(n)
                NIK(SznNr) = NIK0(n)
                W(SznNr) = W0(n)
                SznTitel(SznNr) = SznTitel0(n)
            End If
        Next n
        SznZahl = SznNr
    End Sub
End Module
