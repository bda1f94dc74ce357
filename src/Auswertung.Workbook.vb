' Builds a printable HTML workbook from the cross-impact data held in module-level state and saves
' it, and also provides a link helper and a scenario scoring function. Workbook assembles one
' string in sequence: a title and directory page, a section with each descriptor's explanation
' text, then one overview page per descriptor followed by a matrix page for each of its pairs.
' Anchors in the directory and the later sections are built with the same Str formatting, so the
' directory links resolve. Par set to "Row" reads the matrix by rows, and any other value swaps
' the roles of the two descriptors. BookOfReasons_Link writes to the shared Link1 and Link2
' instead of returning a value.
Partial Module Auswertung

    ''' <summary>
    ''' When Q = 1, sets Link1 and Link2 to the opening and closing tags of an anchor into the
    ''' explanations page, so callers can wrap text without branching. Otherwise both are set empty.
    ''' For S = 7, Trim removes the space that Str puts before non-negative numbers, so the target
    ''' is "#e7".
    ''' </summary>
    Public Sub BookOfReasons_Link(ByVal Q As Integer, ByVal S As Integer)
        Rem Makes a lin in a workbook to the explanations
        If Q = 1 Then
            Link1 = "<a href='" & SystemPfad & "/tmp_explanations.htm#e" & Trim(Str(S)) & "' target='Explanations'>"
            Link2 = "</a>"
        Else
            Link1 = ""
            Link2 = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads descriptor i's state digit from character 2*i of the scenario string, then sums CIM
    ''' over every ordered pair of descriptors, including i = j. Only one digit is read per
    ''' descriptor, and a non-digit yields 0 through Val. For example, with DesZahl = 2 and state
    ''' digits 1 and 3 at positions 2 and 4, the sum is
    ''' CIM(1,1,1,1)+CIM(1,1,2,3)+CIM(2,3,1,1)+CIM(2,3,2,3).
    ''' </summary>
    Public Function TIS(ByVal S As Integer) As Integer
        Rem Calculated the impact of a (verbal) scenario
        Dim i, j, TISSum As Integer
        ' Index 0 is unused, so this bound holds at most 199 descriptors.
        Dim ZusProj(199) As Integer
        'Project scenario (text) to consequences (nummerical)
        For i = 1 To DesZahl
            ZusProj(i) = Val(Mid$(SznList(S), (2 * i), 1))
        Next
        'Calculaten Sum
        TISSum = 0
        For i = 1 To DesZahl
            For j = 1 To DesZahl
                TISSum = TISSum + CIM(i, ZusProj(i), j, ZusProj(j))
            Next j
        Next i
        TIS = TISSum
    End Function

    Public Sub Workbook(ByVal Par As String)
        Dim CimRow, CimCol, CimRowCounter, CimColCounter, zz, zs, Br As Integer
        Dim Dim01 As Boolean
        Dim Dim01Char As String
        ' Holds indices 0 to DesZahl. The loop below turns line feeds into <br> so the descriptor
        ' texts keep their line breaks in HTML.
        Dim TextRow(DesZahl) As String
        Dim out As String
        Dim f As Integer

        ' a few preparatory conversions
        For Br = 0 To DesZahl
            TextRow(Br) = Replace(Texte(Br, 0), Chr(10), "<br>")
        Next Br

        frmProgress.Show()
        frmProgress.Text = X_WorkBook_01

        ' First create a page with the directory
        out = "<html><font face='Calibri'>" _
            & "<table><tr><td bgcolor='#408080' style='border:solid windowtext .5pt'>" _
            & "<font face='Arial' size='+1'><center><br><b>ScenarioWizard</b><br>&nbsp;</center></font></td></tr>" _
            & "<tr><td><br><br>"
        out &= "<br><br><br><br><br>"
        out &= "<center><b><font face='Arial' size='+2'>" & X_WorkBook_02 & " <br><br>'" & CIMDateiName & "'</font></b><br><br>"
        out &= "<br><br>" & X_WorkBook_03
        If Par = "Row" Then
            out &= X_WorkBook_04 & "<br><br><br><br>"
        Else
            out &= X_WorkBook_05 & "<br><br><br><br>"
        End If
        out &= "<font face='Arial' size='+1'><b><p style='page-break-before:always'>" & X_WorkBook_06 & "</p></b></font>"
        ' The href "# 0" matches the anchor name " 0" written later, because both follow Str's
        ' leading-space form. Links for n ≥ 1 match the same way, for example "# 3" and "# 3- 5".
        out &= "<table><tr><td><b><p style='page-break-before:always'>" & X_WorkBook_07 & "</p></b></td>" _
                        & "<td><b><a href='# 0'>" & X_WorkBook_08 & " 0</a></b></td></tr>"

        For CimRowCounter = 1 To DesZahl
            out &= "<tr><td></td><td></td></tr>"
            out &= "<tr><td><b>" & X_WorkBook_09
            If Par = "Row" Then
                out &= X_WorkBook_10 & " "
            Else
                out &= X_WorkBook_11 & " "
            End If
            out &= DesName(CimRowCounter) & "</b></td>" _
                        & "<td><b><a href='#" & Str(CimRowCounter) & "'>" & X_WorkBook_08 & " " & Str(CimRowCounter) & "</a></b></td></tr>"
            For CimColCounter = 1 To DesZahl
                ' Pairs of a descriptor with itself are left out unless Diag = 1. The same test is
                ' used in both later loops, so every directory link has a target.
                If CimColCounter <> CimRowCounter Or Diag = 1 Then
                    out &= "<tr><td>..."
                    If Par = "Row" Then
                        out &= X_WorkBook_11 & " "
                    Else
                        out &= X_WorkBook_10 & " "
                    End If
                    out &= DesName(CimColCounter) & "</td><td><a href='#" & Str(CimRowCounter) & "-" & Str(CimColCounter) & "'>" _
                    & X_WorkBook_12 & " " & Str(CimRowCounter) & " -" & Str(CimColCounter) & "</a></td></tr>"
                End If
            Next
        Next
        out &= "</table></center><br><br>"

        out &= "<center><font face='Arial' size='+1'><b><p style='page-break-before:always'><a name=' 0'>" & X_WorkBook_08 & " 0: " & X_WorkBook_07 & "</a></p></b></font></center>"

        ' Section 0 prints each descriptor's name and converted text, with a page break before
        ' each heading.
        For CimRowCounter = 1 To DesZahl
            out = out & "<center><font face='Arial' size='+1'><b><p style='page-break-before:always'>" & X_WorkBook_07 & "</p></b></font></center>"
            out = out & "<b>" & DesName(CimRowCounter) & ":</b><br>"
            out = out & TextRow(CimRowCounter) & "<br><br>"
        Next

        out &= "<br>"
        For CimRowCounter = 1 To DesZahl
            ' Progress is the share of descriptors done. With DesZahl = 4, the bar reaches 25, 50,
            ' 75 and 100.
            frmProgress.pgbAuswertung.Value = Int(100 * CimRowCounter / DesZahl)
            out &= "<center><font face='Arial' size='+1'><b><p style='page-break-before:always'><a name='" & Str(CimRowCounter) & "'>" & X_WorkBook_08 & " " & Str(CimRowCounter) & "</a></p>"
            out &= X_WorkBook_09
            If Par = "Row" Then
                out = out & X_WorkBook_10 & ": "
            Else
                out = out & X_WorkBook_11 & ": "
            End If
            out = out & DesName(CimRowCounter) & "</b></font><br><br><br>"

            out = out & "<table>"
            For CimColCounter = 1 To DesZahl
                If CimColCounter <> CimRowCounter Or Diag = 1 Then
                    ' In Row mode the counter descriptor is the matrix row. Otherwise it is the
                    ' column, so its page lists the pairs from the other side.
                    If Par = "Row" Then
                        CimRow = CimRowCounter
                        CimCol = CimColCounter
                    Else
                        CimRow = CimColCounter
                        CimCol = CimRowCounter
                    End If

                    ' Dim01 stays True only when every cell of the pair's block is 0. In that case
                    ' the overview cell stays blank; otherwise it shows an X.
                    Dim01 = True
                    For zz = 1 To ZusZahl(CimRow)
                        For zs = 1 To ZusZahl(CimCol)
                            If CIM(CimRow, zz, CimCol, zs) <> 0 Then Dim01 = False
                        Next
                    Next
                    If Dim01 Then
                        Dim01Char = "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;"
                    Else
                        Dim01Char = "&nbsp; X &nbsp;"
                    End If
                    out = out & "<tr><td>" & DesName(CimColCounter) _
                        & "&nbsp;</td><td style='border:solid windowtext .5pt'>" & Dim01Char & "</td></tr>"
                End If
            Next
            out = out & "</table></center><br><br><br>"

            For CimColCounter = 1 To DesZahl
                If CimColCounter <> CimRowCounter Or Diag = 1 Then
                    If Par = "Row" Then
                        CimRow = CimRowCounter
                        CimCol = CimColCounter
                    Else
                        CimRow = CimColCounter
                        CimCol = CimRowCounter
                    End If

                    out = out & "<center><p style='page-break-before:always'><a name='" & Str(CimRowCounter) & "-" & Str(CimColCounter) & "'>" _
                        & X_WorkBook_12 & Str(CimRowCounter) & " -" & Str(CimColCounter) & "</a></p>"
                    out = out & "<font face='Arial' size='+1'><b>" & X_WorkBook_13 & "<br>"
                    out = out & DesName(CimRow) & "<br> " & X_WorkBook_11 & " <br> " & DesName(CimCol) & "</b></font></center><br>"

                    out = out & "<br><b>Cross-Impacts:</b>"
                    ' Page-break-inside:avoid tries to keep the whole matrix on one printed page.
                    out = out & "<table cellpadding=10><tr><td><center><p style='page-break-inside:avoid'><table><colgroup><col>"

                    ' The layout is one narrow column per state of the column descriptor, followed
                    ' by one wide column for the state names.
                    For zs = 1 To ZusZahl(CimCol)
                        out = out & "<col width=25>"
                    Next
                    out = out & "<col width=300></colgroup>"

                    out = out & "<tr><td></td><td colspan=" & Str(ZusZahl(CimCol) + 1) & "><b>" & DesName(CimCol) & ":</b></td></tr>"

                    ' Builds a staircase header in which header row zs has zs cells, marked "|"
                    ' after the first cell, and then the state name spans ZusZahl+2-zs columns.
                    ' Each header row therefore fills ZusZahl+2 columns. With three states the
                    ' spans are 4, 3 and 2. The last header row's first cell carries the row
                    ' descriptor's name.
                    For zs = 1 To ZusZahl(CimCol)
                        out = out & "<tr>"
                        For zz = 1 To zs
                            If zs = ZusZahl(CimCol) And zz = 1 Then
                                out = out & "<td><b>" & DesName(CimRow) & ":</b>"
                            Else
                                out = out & "<td align=center>"
                            End If
                            If zz > 1 Then out = out & "|"
                            out = out & "</td>"
                        Next
                        out = out & "<td colspan=" & Str(ZusZahl(CimCol) + 2 - zs) & ">"
                        out = out & ZusName(CimCol, zs) & "</td></tr>"
                    Next

                    For zz = 1 To ZusZahl(CimRow)
                        out = out & "<tr><td>" & ZusName(CimRow, zz) & "</td>"
                        For zs = 1 To ZusZahl(CimCol)
                            out = out & "<td style='border:solid windowtext .5pt' align='center'>"
                            ' Zero cells show a blank.
                            If CIM(CimRow, zz, CimCol, zs) = 0 Then
                                out = out & "&nbsp;"
                            Else
                                ' With NumberFlag set, the value is printed as a number. Otherwise
                                ' it is shown as repeated signs, so 3 becomes "+++" and -2 becomes
                                ' "--".
                                If NumberFlag Then Dim01Char = Str(CIM(CimRow, zz, CimCol, zs)) Else Dim01Char = ""
                                If Not NumberFlag And CIM(CimRow, zz, CimCol, zs) > 0 Then Dim01Char = StrDup(Math.Abs(CIM(CimRow, zz, CimCol, zs)), "+")
                                If Not NumberFlag And CIM(CimRow, zz, CimCol, zs) < 0 Then Dim01Char = StrDup(Math.Abs(CIM(CimRow, zz, CimCol, zs)), "-")
                                out = out & Dim01Char
                            End If
                            out = out & "</td>"
                        Next
                        out = out & "<td></td></tr>"
                    Next
                    out = out & "</table></p></center></td></tr></table>"
                    ' Appends the explanation text stored for this ordered pair of descriptors.
                    out = out & "<br><br><b>" & X_WorkBook_15 & ":</b><br>" & Texte(CimRow, CimCol)
                End If
            Next
        Next
        out = out & "</font></html>"
        frmProgress.Close()
        ' Proposes a default file name and restricts the dialog to .htm files.
        frmMain.dlgFileSave.FileName = "Workbook.htm"
        frmMain.dlgFileSave.Filter = "htm-Files|*.htm"
        frmMain.dlgFileSave.FilterIndex = 1
        frmMain.dlgFileSave.Title = "Save Workbook"
        ' The file is written only when the user confirms. Cancelling discards the built HTML.
        If frmMain.dlgFileSave.ShowDialog() = DialogResult.OK Then
            f = FreeFile()
            FileOpen(f, frmMain.dlgFileSave.FileName, OpenMode.Output)
            ' Writes the whole document in one Print call to the file opened for output.
            Print(f, out)
            FileClose(f)
        End If
    End Sub

End Module
