' Builds a printable HTML workbook from the ensemble data in Variable and saves it to a file the
' user picks. Workbook_Ens first derives a link matrix from each member's EnsText and CIE entries.
' It reduces that matrix to a slice of DesPos values, by row or by column according to Par, and
' walks the slice twice: once for a linked contents table and once for the detail pages those
' links point to. All output accumulates in one string, with page-break styles separating the
' sections. Option Strict Off lets CIE values act as Booleans and Double results be stored in
' Integers without casts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module Auswertung

    Public Sub Workbook_Ens(ByVal Par As String)
        Dim Text As String
        Dim TextFlag As Boolean
        ' D2T(row, column) is True when at least one ensemble member has text or a nonzero CIE
        ' entry for that ordered pair; index 0 is never set or read.
        Dim D2T(Variable.DesZahl, Variable.DesZahl) As Boolean
        ' Slice marks which DesPos values get a contents entry and a detail section.
        Dim Slice(Variable.DesZahl) As Boolean
        Dim Z, Z1, Z2, ZusPos, EnsPos, DesPos, DesPosT As Integer
        Dim CIWert As Integer
        Dim f As Integer
        Dim Zeile As String
        Dim DesName(Variable.DesZahl) As String
        Dim Auton As Integer
        For DesPos = 0 To Variable.DesZahl
            DesName(DesPos) = Replace(Variable.Texte(DesPos, 0), vbLf, "<br>")
        Next
        'Link-Matrix bestimmen-----------------------------------------
        For DesPos = 1 To Variable.DesZahl
            For DesPosT = 1 To Variable.DesZahl
                TextFlag = False
                ' The flag is OR-accumulated over all members, so a single member is enough to
                ' link the pair. If EnsZahl is 0 no flag is ever set, D2T stays all False, and the
                ' later division by EnsZahl is never reached.
                For EnsPos = 1 To Variable.EnsZahl
                    If Variable.EnsText(EnsPos, DesPos, DesPosT) <> "" Then
                        TextFlag = True
                    End If
                    For Z1 = 1 To Variable.ZusZahl(DesPos)
                        For Z2 = 1 To Variable.ZusZahl(DesPosT)
                            ' Under Option Strict Off the CIE value converts to Boolean, so any
                            ' nonzero value, negative or positive, counts as a link.
                            If Variable.CIE(EnsPos, DesPos, Z1, DesPosT, Z2) Then
                                TextFlag = True
                            End If
                        Next
                    Next
                Next
                D2T(DesPos, DesPosT) = TextFlag
            Next
        Next
        'Slice-Vektor bestimmen durch einfache Suche in der Zeile der Link-Metrix-----------------------------------------------------
        If Par = "Row" Then
            ' Example: if only D2T(2,5) is True, "Row" marks Slice(2) while the column branch
            ' marks Slice(5).
            For DesPos = 1 To Variable.DesZahl
                Slice(DesPos) = False
                For DesPosT = 1 To Variable.DesZahl
                    If D2T(DesPos, DesPosT) Then
                        Slice(DesPos) = True
                    End If
                Next
            Next
        Else
            For DesPos = 1 To Variable.DesZahl
                Slice(DesPos) = False
                For DesPosT = 1 To Variable.DesZahl
                    If D2T(DesPosT, DesPos) Then
                        Slice(DesPos) = True
                    End If
                Next
            Next
        End If
        ' The progress form stays up only while the string is built; it is closed before the save
        ' dialog opens.
        Call frmProgress.Show()
        'HTML-Code generieren----------------------------------------------------
        frmProgress.Text = X_WorkBook_01

        ' Nothing is written until the whole document is built and the user confirms the save
        ' dialog.
        Text = "<html><font face='Calibri'><table><tr><td bgcolor='#408080' style='border:solid windowtext .5pt'><font face='Arial' size='+1'><center><br><b>ScenarioWizard</b><br>&nbsp;</center></font></td></tr><tr><td><br><br>"
        Text = Text + "<br><br><br><br><br>"
        Text = Text + "<center><b><font face='Arial' size='+2'>" & X_WorkBook_02 & " <br><br>'" & CIMDateiName + "'</font></b><br><br>"
        Text = Text + "<br><br>" & X_WorkBook_03
        If Par = "Row" Then
            Text = Text + X_WorkBook_04 & "<br><br><br><br>"
        Else
            Text = Text + X_WorkBook_05 & "<br><br><br><br>"
        End If
        Text = Text + "<b><font size='+1'>Ensemble:</font></b><br><br>"
        ' Members are listed in EnsPos order, which is also the left-to-right column order of
        ' every detail table.
        For EnsPos = 1 To Variable.EnsZahl
            Text = Text + Variable.EnsName(EnsPos) + "<br>"
        Next
        Text = Text + "<font face='Arial' size='+1'><b><p style='page-break-before:always'>" & X_WorkBook_06 & "</p></b></font>"
        Text = Text + "<table><tr><td><b><p style='page-break-before:always'>&nbsp;</p></b></td><td></td></tr>"
        For DesPos = 1 To Variable.DesZahl
            If Slice(DesPos) Then
                Text = Text + "<tr><td></td><td></td></tr>"
                Text = Text + "<tr><td><b>" & X_WorkBook_09
                If Par = "Row" Then
                    Text = Text + X_WorkBook_10 & " "
                Else
                    Text = Text + X_WorkBook_11 & " "
                End If
                ' Str puts a leading space before positive numbers, so DesPos 3 gives href "# 3".
                ' The detail anchors use the same Str calls, so the space appears on both sides
                ' and the links still match.
                Text = Text + Variable.DesName(DesPos) + "</b></td><td><b><a href='#" + Str(DesPos) + "'>" & X_WorkBook_08 & " " + Str(DesPos) + "</a></b></td></tr>"
                For DesPosT = 1 To Variable.DesZahl
                    ' The diagonal pair is skipped unless Diag is 1. Only a Par of exactly "Row"
                    ' or "Column" lists any pair here, reading D2T in the matching orientation.
                    If ((DesPosT <> DesPos) Or (Variable.Diag = 1)) AndAlso ((Par = "Row" And D2T(DesPos, DesPosT)) Or (Par = "Column" And D2T(DesPosT, DesPos))) Then
                        If Par = "Row" Then
                            Text = Text + "<tr><td>..." & X_WorkBook_11 & " "
                        Else
                            Text = Text + "<tr><td>..." & X_WorkBook_10 & " "
                        End If
                        ' For DesPos 3 and DesPosT 5 the fragment is "# 3- 5", the same as the
                        ' anchor name on that pair's detail page.
                        Text = Text + Variable.DesName(DesPosT) + "</td><td><a href='#" + Str(DesPos) + "-" + Str(DesPosT) + "'>" & X_WorkBook_12 & " " + Str(DesPos) + " -" + Str(DesPosT) + "</a></td></tr>"
                    End If
                Next
            End If
        Next
        Text = Text + "</table></center><br>"
        'Tabellen--------------------------------------------------------------------------------------
        For DesPos = 1 To Variable.DesZahl
            If Slice(DesPos) Then
                ' Progress is based on DesPos, not on sliced entries. For example, DesPos 3 of 8
                ' gives Int(37.5) = 37.
                frmProgress.pgbAuswertung.Value = Int(100 * DesPos / Variable.DesZahl)

                ' This anchor name is the target of the contents link built for the same DesPos.
                Text = Text + "<center><font face='Arial' size='+1'><b><p style='page-break-before:always'><a name='" + Str(DesPos) + "'>" & X_WorkBook_08 & " " + Str(DesPos) + "</a></p>"
                Text = Text + X_WorkBook_09
                If Par = "Row" Then
                    Text = Text + X_WorkBook_10 & ": "
                Else
                    Text = Text + X_WorkBook_11 & ": "
                End If
                Text = Text + Variable.DesName(DesPos) + "</b></font><br><br><br>"
                Text = Text + "<table>"
                'Prior-Modifier------------------------------------------------------------------
                For DesPosT = 1 To Variable.DesZahl
                    ' Z1 is always the D2T row index. In a column slice the current DesPos
                    ' therefore becomes the second index.
                    If ((DesPosT <> DesPos) Or (Variable.Diag = 1)) Then
                        If Par = "Row" Then
                            Z1 = DesPos
                            Z2 = DesPosT
                        Else
                            Z1 = DesPosT
                            Z2 = DesPos
                        End If
                        TextFlag = True
                        For ZusPos = 1 To Variable.ZusZahl(Z1)
                            For Z = 1 To Variable.ZusZahl(Z2)
                                If Variable.CIM(Z1, ZusPos, Z2, Z) Then
                                    TextFlag = False
                                End If
                            Next
                        Next
                        ' An "X" marks a pair that no member links; such a pair gets no detail
                        ' page below.
                        If D2T(Z1, Z2) Then
                            Zeile = "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;"
                        Else
                            Zeile = "&nbsp; X &nbsp;"
                        End If
                        Text = Text + "<tr><td>" + Variable.DesName(DesPosT) + "&nbsp;</td><td style='border:solid windowtext .5pt'>" + Zeile + "</td></tr>"
                    End If
                Next
                Text = Text + "</table></center><br><br><br>"
                ' The second pass emits detail pages only for linked pairs, in the same DesPosT
                ' order as the contents table.
                For DesPosT = 1 To Variable.DesZahl
                    If ((DesPosT <> DesPos) Or (Variable.Diag = 1)) Then
                        If Par = "Row" Then
                            Z1 = DesPos
                            Z2 = DesPosT
                        Else
                            Z1 = DesPosT
                            Z2 = DesPos
                        End If
                        If D2T(Z1, Z2) Then
                            Text = Text + "<center><p style='page-break-before:always'><a name='" + Str(DesPos) + "-" + Str(DesPosT) + "'>" & X_WorkBook_12 + Str(DesPos) + " -" + Str(DesPosT) + "</a></p>"
                            Text = Text + "<font face='Arial'><b>" & X_WorkBook_13 & " "
                            Text = Text + Variable.DesName(Z1) & " " & X_WorkBook_11 & " " + Variable.DesName(Z2)
                            Text = Text + "</b></font></center><br>"
                            'Verhältnis bestimmen
                            Auton = Int(100 / Variable.EnsZahl)
                            ' Auton gives each member an equal share of the width. For example,
                            ' three members get Int(33.3) = 33 percent each.
                            Text = Text + "<table><tr>"
                            For EnsPos = 1 To Variable.EnsZahl
                                Text = Text + "<td valign=top width='" + Str(Auton) + "%'><b>"

                                Text = Text + Variable.EnsName(EnsPos) + ":</b><br>"
                                ' page-break-inside:avoid keeps one member's grid on a single
                                ' printed page.
                                Text = Text + "<table cellpadding=10><tr><td><center><p style='page-break-inside:avoid'><table><colgroup><col>"
                                ' The column layout is one label column, one 25-wide column per Z2
                                ' entry, then a 300-wide column, so N entries give N+2 columns.
                                For ZusPos = 1 To Variable.ZusZahl(Z2)
                                    Text = Text + "<col width=25>"
                                Next
                                Text = Text + "<col width=300></colgroup>"
                                Text = Text + "<tr><td></td><td colspan=" + Str(Variable.ZusZahl(Z2) + 1) + "><b><font size=2>" + Variable.DesName(Z2) + ":</font></b></td></tr>"
                                ' This builds a staircase header. With N = 3, row 1 has one cell
                                ' plus a span of 4, row 2 has two cells plus a span of 3, and row
                                ' 3 has three cells plus a span of 2. Every row totals N+2
                                ' columns.
                                For Z = 1 To Variable.ZusZahl(Z2)
                                    Text = Text + "<tr>"
                                    For ZusPos = 1 To Z
                                        ' The first cell of the last header row holds the Z1 name,
                                        ' directly above the Z1 entry names that label the body
                                        ' rows.
                                        If Z = Variable.ZusZahl(Z2) And ZusPos = 1 Then
                                            Text = Text + "<td><b><font size=2>" + Variable.DesName(Z1) + ":</font></b>"
                                        Else
                                            Text = Text + "<td align=center>"
                                        End If
                                        ' Every cell after the first gets a bar, drawing a
                                        ' vertical line down from the name above toward its grid
                                        ' column.
                                        If ZusPos > 1 Then Text = Text + "|"
                                        Text = Text + "</td>"
                                    Next
                                    Text = Text + "<td colspan=" + Str(Variable.ZusZahl(Z2) + 2 - Z) + "><font size=2>"
                                    Text = Text + Variable.ZusName(Z2, Z) + "</font></td></tr>"
                                Next
                                ' Each body row has its label, N bordered value cells and one
                                ' empty trailing cell, matching the N+2 header width.
                                For ZusPos = 1 To Variable.ZusZahl(Z1)
                                    Text = Text + "<tr><td><font size=2>" + Variable.ZusName(Z1, ZusPos) + "</font></td>"
                                    For Z = 1 To Variable.ZusZahl(Z2)
                                        Text = Text + "<td style='border:solid windowtext .5pt' align='center'>"
                                        ' A zero entry shows as a blank bordered cell in both
                                        ' display modes.
                                        If Variable.CIE(EnsPos, Z1, ZusPos, Z2, Z) = 0 Then
                                            Text = Text + "&nbsp;"
                                        Else
                                            ' In number mode Str shows the signed value, for
                                            ' example " 2" or "-3".
                                            If Variable.NumberFlag = True Then
                                                Zeile = Str(Variable.CIE(EnsPos, Z1, ZusPos, Z2, Z))
                                            Else
                                                Zeile = ""
                                            End If
                                            CIWert = Variable.CIE(EnsPos, Z1, ZusPos, Z2, Z)
                                            ' In symbol mode, values -3 to 3 map to minus or plus
                                            ' runs of matching length. A nonzero value outside
                                            ' that range leaves Zeile empty, so the cell stays
                                            ' blank.
                                            If Variable.NumberFlag = False Then
                                                If CIWert = -3 Then
                                                    Zeile = "---"
                                                End If
                                                If CIWert = -2 Then
                                                    Zeile = "--"
                                                End If
                                                If CIWert = -1 Then
                                                    Zeile = "-"
                                                End If
                                                If CIWert = 1 Then
                                                    Zeile = "+"
                                                End If
                                                If CIWert = 2 Then
                                                    Zeile = "++"
                                                End If
                                                If CIWert = 3 Then
                                                    Zeile = "+++"
                                                End If
                                            End If

                                            Text = Text + Zeile
                                        End If
                                        Text = Text + "</td>"
                                    Next
                                    Text = Text + "<td></td></tr>"
                                Next
                                ' After the grid, the member's EnsText for the pair (Z1, Z2) is
                                ' appended under the X_WorkBook_15 label, inside that member's
                                ' column.
                                Text = Text + "</table></p></center></td></tr></table>"
                                'Textsicherung Ensemble
                                Text = Text + "<br><b><font size=2>" & X_WorkBook_15 & "</b><br>" + Variable.EnsText(EnsPos, Z1, Z2)
                                Text = Text + "</font></td>"
                            Next
                            Text = Text + "</tr></table>"
                        End If
                    End If
                Next


            End If
        Next

        ' This closes the font tag opened at the start of the header.
        Text = Text + "</font></html>"
        frmProgress.Close()
        frmMain.dlgFileSave.FileName = "Workbook.htm"
        frmMain.dlgFileSave.Filter = "htm-Files|*.htm"
        frmMain.dlgFileSave.FilterIndex = 1
        frmMain.dlgFileSave.Title = "Save Workbook"
        ' If the dialog is cancelled, the built HTML is discarded and no file is touched.
        If frmMain.dlgFileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
        f = FreeFile()
        ' OpenMode.Output creates the file or overwrites an existing one, and the whole document
        ' is written in one Print call.
        FileOpen(f, frmMain.dlgFileSave.FileName, OpenMode.Output)
        Print(f, Text)
        FileClose(f)
    End Sub

End Module
