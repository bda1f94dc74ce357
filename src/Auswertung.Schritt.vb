' Builds and refreshes the step grid on frmSchritt from the module's decision data. GenSchritt
' lays the grid out from scratch: one column per option with a blank separator column between
' decisions, four header rows (choice marks, short names, balance), and then for each decision a
' label row followed by one row per option holding its CIM entries. GenSchrittTest relies on that
' layout already being in place, so GenSchritt must run first. GenSchrittTest only re-marks
' choices, restyles rows, rewrites the balance row and can hide unchosen option rows. Both copy
' Wahl into Suk before calling Sukzession and shade a decision's balance cells dark red when Suk
' comes back different from Wahl. GenSchritt restarts the SukProt log and GenSchrittTest appends
' one numbered line to it, while ConIdx scores one SznList entry by the smallest margin its chosen
' options win by.
Partial Module Auswertung

    Public Sub GenSchritt()
        Dim Rand As Boolean
        Dim MB As Integer, NB As Integer, i As Integer, j As Integer, k As Integer, l As Integer
        Dim NCol(,) As Boolean
        Dim Min As Integer, Diff As Integer, SBil As Integer
        Dim X As String
        Dim n As Integer, z As Integer, m As Integer
        '---------- Default-Wahl setzen -----------
        If Not WahlFlag Then
            For NB = 1 To DesZahl
                If ZWahl(NB) = 0 Or Not ForceFlag Then
                    Wahl(NB) = 1
                Else
                    Wahl(NB) = ZWahl(NB)
                End If
            Next NB
        End If
        '--------------------------------------------------------------------------------
        '-------------------------Load GrdSchritt----------------------------------------
        '--------------------------------------------------------------------------------
        frmSchritt.cmdTest.Text = X_frmSchritt_cmdTest1
        frmSchritt.cmdKommentar.Text = X_frmSchritt_Komm
        frmSchritt.cmdProt.Text = X_frmSchritt_Prot
        frmSchritt.cmdExport.Text = X_frmSchritt_Exp
        frmSchritt.chkHiddenRows.Text = X_frmSchritt_OptRows
        With frmSchritt.grdSchritt
            frmSchritt.Text = X_frmSchritt
            '---------- RowCount bestimmen -------------
            z = DesZahl
            For MB = 1 To DesZahl
                z = z + ZusZahl(MB)
            Next MB
            .RowCount = z + 4 'LeerZ
            .ColumnCount = z
            '-------------------------------------------
            k = 0
            For MB = 1 To DesZahl
                For NB = 1 To ZusZahl(MB)
                    k = k + 1
                    frmSchritt.grdSchritt(k, 0).Style.BackColor = Color.Black
                    frmSchritt.grdSchritt(k, 0).Style.ForeColor = Color.White
                    frmSchritt.grdSchritt(k, 3).Style.BackColor = Color.Black
                    frmSchritt.grdSchritt(k, 3).Style.ForeColor = Color.White
                Next NB
                If MB < DesZahl Then k = k + 1 'LeerS
            Next MB
            '-------- Gray-Shading-----------------
            m = 4
            For MB = 1 To DesZahl
                n = 0
                For NB = 1 To DesZahl
                    If MB <> NB Or Diag = 1 Then
                        For j = 1 To ZusZahl(MB)
                            frmSchritt.grdSchritt(0, m + j).Style.ForeColor = Color.Gray
                            For i = 1 To ZusZahl(NB)
                                frmSchritt.grdSchritt(n + i, m + j).Style.BackColor = Color.LightGray
                                frmSchritt.grdSchritt(n + i, m + j).Style.ForeColor = Color.Gray
                            Next i
                        Next j
                    End If
                    n = n + ZusZahl(NB) + 1
                Next NB
                m = m + ZusZahl(MB) + 1
            Next MB
            '-------- Table-Settings ----------------
            For i = 1 To .ColumnCount - 1
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
            Next i
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
            '-------- Kopf-Werte ---------------------
            frmSchritt.grdSchritt(0, 0).Value = X_frmSchritt_Titel
            frmSchritt.grdSchritt(0, 3).Value = X_frmSchritt_Bilanz
            '-------- Labels spaltenweise ------------
            k = 3
            For MB = 1 To DesZahl
                k = k + 1 'LeerS
                frmSchritt.grdSchritt(0, k).Value = DesName(MB) & ":"
                For NB = 1 To ZusZahl(MB)
                    k = k + 1
                    frmSchritt.grdSchritt(0, k).Value = "   " & ZusName(MB, NB)
                Next NB
            Next MB
            '-------- Kreutzchen (X) -----------------
            k = 0
            For MB = 1 To DesZahl
                For NB = 1 To ZusZahl(MB)
                    k = k + 1
                    If NB = Wahl(MB) Then frmSchritt.grdSchritt(k, 0).Value = "x"
                Next NB
                If MB < DesZahl Then k = k + 1 'LeerS
            Next MB
            '-------- Desicion-Name ------------------
            k = 0
            For MB = 1 To DesZahl
                For NB = 1 To ZusZahl(MB)
                    k = k + 1
                    frmSchritt.grdSchritt(k, 1).Value = DesNameK(MB)
                    frmSchritt.grdSchritt(k, 2).Value = ZusNameK(MB, NB)
                Next NB
                If MB < DesZahl Then k = k + 1 'LeerS
            Next MB
            '--------------------------------------------------------------------------------
            '-------------------------Spalten Headers (IV-Block)-----------------------------
            '--------------------------------------------------------------------------------
            '----- Leerer Interventionsblock generieren -----------------------
            ReDim NCol(DesZahl, DesZahl)
            For MB = 1 To DesZahl
                For NB = 1 To DesZahl
                    Rand = True
                    For i = 1 To ZusZahl(MB)
                        For j = 1 To ZusZahl(NB)
                            If CIM(MB, i, NB, j) <> 0 Then Rand = False
                        Next j
                    Next i
                    If (OptLeersektor And Rand) Then
                        NCol(MB, NB) = False
                    Else
                        NCol(MB, NB) = True
                    End If
                Next NB
            Next MB
            '-----------------------------------------------------------------
            If CIMFlag Then
                m = 3 '(RowHeading + Kopf + Labels)
                For MB = 1 To DesZahl
                    m = m + 1 'Kopf-Label
                    For NB = 1 To ZusZahl(MB)
                        m = m + 1 'Entscheidung 1 - Zusatz Label
                        k = -1
                        For i = 1 To DesZahl
                            k = k + 1 'Select
                            For j = 1 To ZusZahl(i)
                                k = k + 1  'Zusatz 2
                                If (MB <> i) Or Diag = 1 Then
                                    If NCol(MB, i) Then
                                        ' With NumberFlag the raw value is shown via Str, which
                                        ' pads non-negative numbers with a leading space;
                                        ' otherwise the value becomes repeated signs, e.g. -2
                                        ' gives a red "--" and 3 a green "+++", while 0 stays
                                        ' empty.
                                        If NumberFlag Then
                                            X = Str(CIM(MB, NB, i, j))
                                        Else
                                            X = ""
                                        End If
                                        If Not NumberFlag And CIM(MB, NB, i, j) > 0 Then
                                            frmSchritt.grdSchritt(k, m).Style.ForeColor = Color.Green
                                            X = StrDup(Math.Abs(CIM(MB, NB, i, j)), "+")
                                        End If
                                        If Not NumberFlag And CIM(MB, NB, i, j) < 0 Then
                                            frmSchritt.grdSchritt(k, m).Style.ForeColor = Color.Red
                                            X = StrDup(Math.Abs(CIM(MB, NB, i, j)), "-")
                                        End If
                                        frmSchritt.grdSchritt(k, m).Value = X
                                    End If
                                End If
                            Next j
                        Next i
                        '---------- Color Wahl -----------------------------------------------------------
                        If NB = Wahl(MB) Then
                            For i = 0 To .ColumnCount - 1
                                frmSchritt.grdSchritt(i, m).Style.BackColor = Color.Tan
                                frmSchritt.grdSchritt(i, m).Style.ForeColor = Color.Black
                            Next i
                        End If
                    Next NB
                Next MB
            End If
        End With

        '--------------------------------------------------------------------------------
        '-------------------------Bilanz-Row---------------------------------------------
        '--------------------------------------------------------------------------------
        k = 0
        For MB = 1 To DesZahl
            Min = -10000
            For NB = 1 To ZusZahl(MB)
                SBil = 0
                For i = 1 To DesZahl
                    SBil = SBil + CIM(i, Wahl(i), MB, NB)
                Next i
                If SBil > Min Then Min = SBil
            Next NB
            For NB = 1 To ZusZahl(MB)
                k = k + 1 'LeerS
                SBil = 0
                For i = 1 To DesZahl
                    SBil = SBil + CIM(i, Wahl(i), MB, NB)
                Next i
                ' A forced decision (ForceFlag with non-zero ZWahl) keeps its balance cells as
                ' they are. Without NumberFlag the largest sum gets "[+]", other negatives "[-]"
                ' and the rest "[0]"; e.g. sums 2, -1, 2 give "[+]", "[-]", "[+]", since tied sums
                ' all match Min.
                If ZWahl(MB) = 0 Or Not ForceFlag Then
                    If NumberFlag Then
                        X = Str(SBil)
                    Else
                        If SBil < 0 Then
                            X = "[-]"
                        Else
                            X = "[0]"
                        End If
                        If SBil = Min Then X = "[+]"
                    End If
                    frmSchritt.grdSchritt(k, 3).Value = X
                End If
            Next NB
            If MB < DesZahl Then k = k + 1 'LeerS
        Next MB
        '------- Erzwinge Rest-Suk -------------------------
        If OptSuk = 5 Then
            Rand = True
            OptSuk = 1
        Else
            Rand = False
        End If
        '---------------------------------------------------

        For MB = 1 To DesZahl
            Suk(MB) = Wahl(MB)
        Next MB
        Call Sukzession()
        ' k advances by the option count plus one, the same column walk as the balance row, so the
        ' dark red covers exactly that decision's balance cells.
        k = 0
        For MB = 1 To DesZahl
            If Suk(MB) <> Wahl(MB) Then
                For NB = 1 To ZusZahl(MB)
                    frmSchritt.grdSchritt(k + NB, 3).Style.BackColor = Color.DarkRed
                Next NB
            End If
            k = k + ZusZahl(MB) + 1
        Next MB

        If Rand Then OptSuk = 5

        frmSchritt.grdSchritt.CurrentCell = frmSchritt.grdSchritt(0, 1)

        ' Rows 0-3 and column 0 are frozen and silver, so the headers and labels stay in view
        ' while scrolling.
        With frmSchritt.grdSchritt
            .Columns(0).DefaultCellStyle.BackColor = Color.Silver
            .Rows(0).DefaultCellStyle.BackColor = Color.Silver
            .Rows(1).DefaultCellStyle.BackColor = Color.Silver
            .Rows(2).DefaultCellStyle.BackColor = Color.Silver
            .Rows(3).DefaultCellStyle.BackColor = Color.Silver
            .Columns(0).Frozen = True
            .Rows(0).Frozen = True
            .Rows(1).Frozen = True
            .Rows(2).Frozen = True
            .Rows(3).Frozen = True
        End With
        ' Moving the current cell to the corner and deselecting it leaves no highlighted cell
        ' after the build.
        frmSchritt.grdSchritt.CurrentCell = frmSchritt.grdSchritt(0, 0)
        frmSchritt.grdSchritt.CurrentCell.Selected = False

        '---------------------------------------
        SukProt = ""
        SukProtNum = 0
        SukProt = "000  "
        For MB = 1 To DesZahl
            SukProt = SukProt & Str(Wahl(MB))
        Next MB
        SukProt = SukProt & vbCrLf
        If SukProtFlag Then frmSukProt.txtSukProt.Text = SukProt
        If SukProtFlag Then frmSukProt.BringToFront()
    End Sub

    ''' <summary>
    ''' Advances one step: Wahl takes whatever Sukzession leaves in Suk, then marks, row styles and
    ''' the balance row are redrawn; CIM cell values are not rewritten, only their styles.
    ''' </summary>
    Public Sub GenSchrittTest()
        Dim Rand As Boolean
        Dim MB As Integer, NB As Integer, i As Integer, j As Integer, k As Integer, l As Integer, m As Integer, XS As Integer
        Dim Min As Integer, Sbil As Integer
        Dim X As String
        frmSchritt.cmdTest.Text = X_frmSchritt_cmdTest1
        With frmSchritt.grdSchritt

            ' The grid stays hidden while many cells are restyled and is shown again at the end.
            .Visible = False
            '----------------------- Default-Wahl -----------------------------------------
            For MB = 1 To DesZahl
                Suk(MB) = Wahl(MB)
            Next MB
            Call Sukzession()
            For MB = 1 To DesZahl
                Wahl(MB) = Suk(MB)
            Next MB
            '------------------------------------------------------------------------------
            k = 0
            For MB = 1 To DesZahl
                For NB = 1 To ZusZahl(MB)
                    k = k + 1
                    If NB = Wahl(MB) Then
                        frmSchritt.grdSchritt(k, 0).Value = "x"
                    Else
                        frmSchritt.grdSchritt(k, 0).Value = " "
                    End If
                Next NB
                If MB < DesZahl Then k = k + 1 'LeerS
            Next MB
            ' Each option row is reset. The chosen row turns tan/black; the others turn white/gray
            ' with a silver label cell and light gray option cells (the own block only if Diag =
            ' 1). Without NumberFlag, positive CIM entries get green text and negative ones red. l
            ' skips the separator columns as in GenSchritt.
            If CIMFlag Then
                XS = 3 '(RowHeading + Kopf + Labels)
                For MB = 1 To DesZahl
                    XS = XS + 1 'Kopf-Label
                    For NB = 1 To ZusZahl(MB)
                        XS = XS + 1 'Entscheidung 1 - Zusatz Label
                        If NB = Wahl(MB) Then
                            For i = 0 To .ColumnCount - 1
                                frmSchritt.grdSchritt(i, XS).Style.BackColor = Color.Tan
                                frmSchritt.grdSchritt(i, XS).Style.ForeColor = Color.Black
                            Next i
                        Else
                            For i = 0 To .ColumnCount - 1
                                frmSchritt.grdSchritt(i, XS).Style.BackColor = Color.White
                                frmSchritt.grdSchritt(i, XS).Style.ForeColor = Color.Gray
                            Next i
                            frmSchritt.grdSchritt(0, XS).Style.BackColor = Color.Silver
                            l = 0
                            For j = 1 To DesZahl
                                If (MB <> j) Or Diag = 1 Then
                                    For i = 1 To ZusZahl(j)
                                        frmSchritt.grdSchritt(l + i, XS).Style.BackColor = Color.LightGray
                                        frmSchritt.grdSchritt(l + i, XS).Style.ForeColor = Color.Gray
                                        If Not NumberFlag And CIM(MB, NB, j, i) > 0 Then frmSchritt.grdSchritt(l + i, XS).Style.ForeColor = Color.Green
                                        If Not NumberFlag And CIM(MB, NB, j, i) < 0 Then frmSchritt.grdSchritt(l + i, XS).Style.ForeColor = Color.Red
                                    Next i
                                End If
                                l = l + ZusZahl(j) + 1
                            Next j
                        End If
                    Next NB
                Next MB
            End If

            '-----------------------------Bilanz--------------------------------------
            k = 0
            For MB = 1 To DesZahl
                Min = -10000
                For NB = 1 To ZusZahl(MB)
                    Sbil = 0
                    For i = 1 To DesZahl
                        Sbil = Sbil + CIM(i, Wahl(i), MB, NB)
                    Next i
                    If Sbil > Min Then Min = Sbil
                Next NB
                For NB = 1 To ZusZahl(MB)
                    k = k + 1 '(LeerS)
                    Sbil = 0
                    For i = 1 To DesZahl
                        Sbil = Sbil + CIM(i, Wahl(i), MB, NB)
                    Next i
                    If ZWahl(MB) = 0 Or Not ForceFlag Then
                        If NumberFlag Then
                            X = Str(Sbil)
                        Else
                            If Sbil < 0 Then
                                X = "[-]"
                            Else
                                X = "[0]"
                            End If
                            If Sbil = Min Then X = "[+]"
                        End If
                        frmSchritt.grdSchritt(k, 3).Value = X
                    End If
                Next NB
                If MB < DesZahl Then k = k + 1 'LeerS
            Next MB
            '------- Erzwinge Rest-Suk -------------------------
            If OptSuk = 5 Then
                Rand = True
                OptSuk = 1
            Else
                Rand = False
            End If
            '---------------------------------------------------

            '-----------------------------------------
            For MB = 1 To DesZahl
                Suk(MB) = Wahl(MB)
            Next MB
            Call Sukzession()
            '------------------------------ SUK-SHADING ------------------------------------
            k = 0
            For MB = 1 To DesZahl
                If Wahl(MB) <> Suk(MB) Then
                    For NB = 1 To ZusZahl(MB)
                        frmSchritt.grdSchritt(k + NB, 3).Style.BackColor = Color.DarkRed
                    Next NB
                Else
                    For NB = 1 To ZusZahl(MB)
                        frmSchritt.grdSchritt(k + NB, 3).Style.BackColor = Color.Black
                    Next NB
                End If
                k = k + ZusZahl(MB) + 1
            Next MB
            If Rand Then OptSuk = 5
            '---------------------------------------------------------------------------

            If frmSchritt.chkHiddenRows.Checked Then
                m = 4
                For MB = 1 To DesZahl
                    For NB = 1 To ZusZahl(MB)
                        m = m + 1
                        If NB = Wahl(MB) Then
                            frmSchritt.grdSchritt.Rows(m).Visible = True
                            frmSchritt.grdSchritt(0, m).Style.BackColor = Color.Silver
                            k = 0
                            For j = 1 To DesZahl
                                For i = 1 To ZusZahl(j)
                                    k = k + 1
                                    If (MB <> j) Or (Diag = 1) Then
                                        frmSchritt.grdSchritt(k, m).Style.BackColor = Color.LightGray
                                    Else
                                        frmSchritt.grdSchritt(k, m).Style.BackColor = Color.White
                                    End If
                                Next i
                                k = k + 1
                                If j < DesZahl Then frmSchritt.grdSchritt(k, m).Style.BackColor = Color.White
                            Next j
                        Else
                            frmSchritt.grdSchritt.Rows(m).Visible = False
                        End If
                    Next NB
                    m = m + 1
                Next MB
            End If

        End With
        frmSchritt.grdSchritt.Visible = True

        '------
        SukProtNum = SukProtNum + 1
        SukProt = SukProt & Format(SukProtNum, "000") & "  "
        For MB = 1 To DesZahl
            SukProt = SukProt & Str(Wahl(MB))
        Next MB
        SukProt = SukProt & vbCrLf
        If SukProtFlag Then frmSukProt.txtSukProt.Text = SukProt
        If SukProtFlag Then frmSukProt.BringToFront()

    End Sub

    ''' <summary>
    ''' Returns the smallest margin IdxK over the scored decisions for strategy S and sets IK_Anzahl
    ''' as a side result.
    ''' </summary>
    Public Function ConIdx(ByVal S As Integer) As Integer
        Dim X1 As Integer, X2 As Integer, IdxK As Integer, Idx As Integer
        Dim MB As Integer, NB As Integer, i As Integer, j As Integer, k As Integer, l As Integer
        ' These local arrays shadow the Suk used by the step methods, leaving it untouched; bounds
        ' of 199 limit DesZahl to 199.
        Dim Suk(199) As Integer
        Dim Valid(199) As Boolean
        '--------- Leersektoren reduzieren ----------------
        For MB = 1 To DesZahl
            Valid(MB) = False
            For i = 1 To DesZahl
                For j = 1 To ZusZahl(MB)
                    For k = 1 To ZusZahl(i)
                        If CIM(i, k, MB, j) <> 0 Then Valid(MB) = True
                    Next k
                Next j
            Next i
        Next MB
        '--------- String in Strategie wandeln -----------
        For j = 1 To DesZahl
            Suk(j) = CInt(Val(Mid(SznList(S), 2 * j, 1)))
        Next j
        '-------------------------------------------------
        Idx = 10000
        IK_Anzahl = 0
        For MB = 1 To DesZahl
            ' A decision with a single option has no alternative to compare against and is
            ' skipped.
            If (ZusZahl(MB) > 1) And (Valid(MB)) Then
                X2 = -10000
                For NB = 1 To ZusZahl(MB)
                    l = 0
                    For j = 1 To DesZahl
                        l = l + CIM(j, Suk(j), MB, NB)
                    Next j
                    If NB = Suk(MB) Then X1 = l
                    If ((l > X2) And Not (NB = Suk(MB))) Then
                        X2 = l
                    End If
                Next NB
                IdxK = X1 - X2
                If IdxK < Idx Then Idx = IdxK
                ' IK_Anzahl counts decisions whose margin falls below -Imax; with Imax = 0 the
                ' example above counts once.
                If (IdxK < -Imax) Then IK_Anzahl = IK_Anzahl + 1
            End If
        Next MB
        ' If no decision passes the filter, the result stays at its start value of 10000.
        ConIdx = Idx
    End Function

End Module
