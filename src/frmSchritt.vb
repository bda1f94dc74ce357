' Shows the grid grdSchritt. In row 0 the user picks one state per group, row 3 shows each state's
' summed CIM total for the current picks, and the rows after row 4 hold one CIM row per state. For
' each of the DesZahl groups, the columns hold ZusZahl(g) state columns, then one separator column
' except after the last group. A click in row 0 updates the shared Wahl array, restyles rows,
' recomputes row 3, runs Sukzession on the copy Suk and marks the groups it changes. frmMain's
' menus stay disabled while the form is open.
Option Strict Off
Option Explicit On
Friend Class frmSchritt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every activation. It starts at 90% of frmMain's width and 85% of its height, then
    ''' shrinks the grid to its content and lines the buttons up under it. Breite starts at 25 and
    ''' Hoehe at 3 as margins added to the summed column widths and row heights.
    ''' </summary>
    Private Sub frmSchritt_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Dim n As Integer
        Dim Breite As Integer = 25
        Dim Hoehe As Integer = 3
        grdSchritt.Visible = True
        Me.Width = 0.9 * frmMain.Width
        Me.Height = 0.85 * frmMain.Height
        grdSchritt.Width = Me.Width - 50
        grdSchritt.Height = Me.Height - 120
        For n = 0 To grdSchritt.ColumnCount() - 1
            Breite = Breite + grdSchritt.Columns(n).Width
        Next n
        ' The grid can only shrink here. Example: columns summing to 600 give Breite 625, so a 900
        ' wide grid becomes 625 and the form 675, which the next check raises to 700.
        If grdSchritt.Width > Breite Then
            grdSchritt.Width = Breite
            Me.Width = Breite + 50
        End If
        If Me.Width < 700 Then
            Me.Width = 700
        End If
        For n = 0 To grdSchritt.RowCount() - 1
            Hoehe = Hoehe + grdSchritt.Rows(n).Height
        Next n

        If grdSchritt.Height > Hoehe Then
            grdSchritt.Height = Hoehe
            Me.Height = Hoehe + 120
        End If
        ' The form is centered on frmMain's size, not on its screen position, with fixed pixel
        ' offsets.
        Me.Top = (frmMain.Height / 2) - (Me.Height / 2) - 57
        Me.Left = (frmMain.Width / 2) - (Me.Width / 2) - 20
        ' The buttons sit 25 pixels under the grid bottom and are spread around the form's
        ' horizontal center; at the minimum width of 700, cmdProt starts at 350 - 327 = 23.
        cmdTest.Top = grdSchritt.Height + 25
        cmdKommentar.Top = grdSchritt.Height + 25
        cmdProt.Top = grdSchritt.Height + 25
        cmdExport.Top = grdSchritt.Height + 25
        chkHiddenRows.Top = grdSchritt.Height + 30
        cmdProt.Left = (Me.Width / 2) - 327
        cmdTest.Left = (Me.Width / 2) - 225
        cmdKommentar.Left = (Me.Width / 2) - 93
        cmdExport.Left = (Me.Width / 2) + 35
        chkHiddenRows.Left = (Me.Width / 2) + 138
        ' With FlagBasic set, the protocol and export buttons are hidden.
        If FlagBasic = True Then
            cmdProt.Visible = False
            cmdExport.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Closes the protocol window if it is open and re-enables the frmMain menus that Load
    ''' disabled.
    ''' </summary>
    Private Sub frmSchritt_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If frmSukProt.Visible = True Then
            frmSukProt.Close()
        End If
        frmMain.mnuDatei.Enabled = True
        frmMain.mnuBearbeiten.Enabled = True
        frmMain.mnuAuswertung.Enabled = True
        frmMain.mnuBooks.Enabled = True
        frmMain.mnuPresentation.Enabled = True
        frmMain.mnuOptionen.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables frmMain's menus while this form is open, and FormClosed turns them back on.
    ''' SukProtFlag starts False, so the click handler writes nothing to frmSukProt until it is set
    ''' True.
    ''' </summary>
    Private Sub frmSchritt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        frmMain.mnuDatei.Enabled = False
        frmMain.mnuBearbeiten.Enabled = False
        frmMain.mnuAuswertung.Enabled = False
        frmMain.mnuBooks.Enabled = False
        frmMain.mnuPresentation.Enabled = False
        frmMain.mnuOptionen.Enabled = False
        grdSchritt.Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, 0)
        SukProtFlag = False
    End Sub

    Private Sub grdSchritt_CellClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSchritt.CellClick
        Dim i, k, l, n, m, z, s, j, Diag_G, Diag_K, Diag_Group, G, K1 As Integer
        Dim Mod_Str1 As String
        Dim Test As Boolean
        With grdSchritt
            ' Only clicks in row 0, the choice row, go on; clicks in any other row are ignored
            ' here.
            If .CurrentCellAddress.Y > 0 Then Exit Sub
            k = .CurrentCellAddress.X
            ' Maps column k to group l and state m by walking the columns in layout order,
            ' counting a separator after every group but the last. With ZusZahl = 3, 2, columns
            ' 1-3 are group 1, column 4 is the separator and columns 5-6 are group 2, so k = 6
            ' gives l = 2, m = 2. Column 0 or a separator leaves Test True and exits.
            i = 0
            Test = True
            For z = 1 To DesZahl
                For s = 1 To ZusZahl(z)
                    i = i + 1
                    If i = k Then
                        l = z ' Einzelschritt-Desirabiliät
                        m = s ' Einzelschritt-Zustandsziel
                        Test = False
                    End If
                Next s
                If z < DesZahl Then
                    i = i + 1
                End If
            Next z
            If Test = True Then Exit Sub

            ' Under ForceFlag, a group whose ZWahl is above zero keeps its choice and the click is
            ' ignored.
            If ZWahl(l) > 0 And ForceFlag = True Then Exit Sub
            Wahl(l) = m
            ' Rewrites row 0 so that only the column of each group's Wahl state holds "x"; every
            ' other cell gets a space.
            n = 0
            For z = 1 To DesZahl
                For s = 1 To ZusZahl(z)
                    n = n + 1
                    If s = Wahl(z) Then
                        grdSchritt(n, 0).Value = "x"
                    Else
                        grdSchritt(n, 0).Value = " "
                    End If
                Next s
                If z < DesZahl Then
                    n = n + 1
                End If
            Next z
            ' The grid is hidden during the restyling loops and shown again after them.
            .Visible = False
            If CIMFlag Then
                ' Restyles the rows of group l's states. The row of state s is k - m + s + 4,
                ' because state rows start after row 4 and follow the column layout, with a header
                ' row where a separator column would be. With the example above, k = 6 and m = 2
                ' give rows 8 + s, that is 9 and 10.
                For s = 1 To ZusZahl(l)
                    If s = m Then
                        For n = 0 To .ColumnCount() - 1

                            grdSchritt(n, k - m + s + 4).Style.BackColor = Color.Tan
                            grdSchritt(n, k - m + s + 4).Style.ForeColor = Color.Black

                        Next n
                    Else
                        For n = 0 To .ColumnCount() - 1

                            grdSchritt(n, k - m + s + 4).Style.BackColor = Color.White
                            grdSchritt(n, k - m + s + 4).Style.ForeColor = Color.Gray

                        Next n
                        grdSchritt(0, k - m + s + 4).Style.BackColor = Color.Silver

                        ' Diag_G is the column just before each group's first state. Cells of
                        ' other groups, or of every group when Diag = 1, turn gray. Without
                        ' NumberFlag, their text is green or red by the sign of CIM(l, s, group,
                        ' state).
                        Diag_G = 0
                        For Diag_Group = 1 To DesZahl
                            If l <> Diag_Group Or Diag = 1 Then
                                For Diag_K = 1 To ZusZahl(Diag_Group)
                                    grdSchritt(Diag_G + Diag_K, k - m + s + 4).Style.BackColor = Color.LightGray
                                    grdSchritt(Diag_G + Diag_K, k - m + s + 4).Style.ForeColor = Color.Gray
                                    If Not NumberFlag And CIM(l, s, Diag_Group, Diag_K) > 0 Then grdSchritt(Diag_G + Diag_K, k - m + s + 4).Style.ForeColor = Color.Green
                                    If Not NumberFlag And CIM(l, s, Diag_Group, Diag_K) < 0 Then grdSchritt(Diag_G + Diag_K, k - m + s + 4).Style.ForeColor = Color.Red
                                Next Diag_K

                            End If
                            Diag_G = Diag_G + ZusZahl(Diag_Group) + 1
                        Next Diag_Group
                    End If

                Next s
            End If
            .Visible = True

            ' In the reduced view, each group keeps only the row of its Wahl state visible. In
            ' that row, other groups' cells are gray, its own cells are white unless Diag = 1, and
            ' separators are white. The index a steps over one header row per group.
            If chkHiddenRows.Checked Then
                Dim a As Integer
                Dim Diag_G1 As Integer
                a = 4
                For Diag_Group = 1 To DesZahl
                    For Diag_K = 1 To ZusZahl(Diag_Group)
                        a = a + 1
                        If Wahl(Diag_Group) = Diag_K Then
                            grdSchritt.Rows(a).Visible = True
                            grdSchritt(0, a).Style.BackColor = Color.Silver

                            Diag_G1 = 0
                            For G = 1 To DesZahl
                                For K1 = 1 To ZusZahl(G)
                                    Diag_G1 = Diag_G1 + 1
                                    If Diag_Group <> G Or Diag = 1 Then
                                        grdSchritt(Diag_G1, a).Style.BackColor = Color.LightGray
                                    Else : grdSchritt(Diag_G1, a).Style.BackColor = Color.White
                                    End If
                                Next K1
                                Diag_G1 = Diag_G1 + 1
                                If G < DesZahl Then
                                    grdSchritt(Diag_G1, a).Style.BackColor = Color.White

                                End If
                            Next G


                        Else : grdSchritt.Rows(a).Visible = False
                        End If
                    Next Diag_K
                    a = a + 1
                Next Diag_Group
            End If

            '''''''''''CIM-Werte in Spalte 3 eintragen''''''''''
            n = 0
            m = .RowCount() - 1
            ' For each group, the first pass finds the highest total over its states, with
            ' Diag_Group reused as that maximum and starting at -10000. The second pass writes
            ' each state's total into row 3.
            For z = 1 To DesZahl
                Diag_Group = -10000
                For s = 1 To ZusZahl(z)
                    Diag_K = 0
                    For j = 1 To DesZahl
                        Diag_K = Diag_K + CIM(j, Wahl(j), z, s)
                    Next j
                    If Diag_K > Diag_Group Then
                        Diag_Group = Diag_K
                    End If
                Next s
                For s = 1 To ZusZahl(z)
                    n = n + 1
                    Diag_K = 0
                    For j = 1 To DesZahl
                        Diag_K = Diag_K + CIM(j, Wahl(j), z, s)
                    Next j
                    ' Groups fixed by ZWahl under ForceFlag keep their previous row 3 values.
                    If ZWahl(z) = 0 Or ForceFlag = False Then
                        If NumberFlag = True Then
                            Mod_Str1 = Str(Diag_K)
                        Else
                            ' Without NumberFlag, totals become labels: totals -2, 0, 3 give
                            ' "[-]", "[0]", "[+]". The maximum always gets "[+]", even when it is
                            ' 0 or negative, and tied states all get "[+]".
                            If Diag_K < 0 Then
                                Mod_Str1 = "[-]"
                            Else
                                Mod_Str1 = "[0]"
                            End If
                            If Diag_K = Diag_Group Then Mod_Str1 = "[+]"
                        End If
                        grdSchritt(n, 3).Value = (Mod_Str1)
                    End If
                Next s
                If z < DesZahl Then
                    n = n + 1
                End If
            Next z
            ' An OptSuk of 5 is switched to 1 for the Sukzession call and restored afterward
            ' through Test.
            If OptSuk = 5 Then
                Test = True '''vol_suk ermittelt stochastisch laut Min. CIM-Werte
                OptSuk = 1
            Else
                Test = False
            End If

            ' Sukzession works on Suk, a copy of the choices. Afterward, each group whose Suk
            ' differs from Wahl gets a dark red row 3 background; the other groups get black.
            For z = 1 To DesZahl
                Suk(z) = Wahl(z)
            Next z
            Call Sukzession()
            n = 0
            For z = 1 To DesZahl
                If Suk(z) <> Wahl(z) Then
                    For s = 1 To ZusZahl(z)
                        grdSchritt(n + s, 3).Style.BackColor = Color.DarkRed
                    Next s
                Else
                    For s = 1 To ZusZahl(z)
                        grdSchritt(n + s, 3).Style.BackColor = Color.Black
                    Next s
                End If
                n = n + ZusZahl(z) + 1
            Next z
            If Test = True Then OptSuk = 5
            '''''''''''''''''''''''Protokoll'''''''''''''''''''''
        End With
        ' Rebuilds the protocol text from the current choices: "000  ", then each Wahl value
        ' through Str, which puts a space before non-negative numbers, then CR LF. SukProtNum
        ' restarts at 0.
        SukProt = "" '''''''''''''''''''''SukProt-Variable''''''''''
        SukProtNum = 0
        SukProt = "000  "
        For z = 1 To DesZahl
            SukProt = SukProt & Str(Wahl(z))
        Next z
        SukProt = SukProt & Chr(&HD) & Chr(&HA)
        ' The text goes into frmSukProt only while SukProtFlag is set.
        If SukProtFlag Then
            frmSukProt.txtSukProt.Text = SukProt
        End If
        If SukProtFlag Then frmSukProt.BringToFront()
    End Sub

    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
        GenSchrittTest()
    End Sub

    ''' <summary>
    ''' Asks for an HTML file name and passes it to ExportBilanz; any error along the way shows the
    ''' Speicherfehler message.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        On Error GoTo DefErr
        frmMain.dlgFileSave.FileName = ""
        frmMain.dlgFileSave.Filter = "*.html |*.html"
        frmMain.dlgFileSave.FilterIndex = 1
        frmMain.dlgFileSave.Title = "html Export"
        frmMain.dlgFileSave.ShowDialog()
        Call ExportBilanz(frmMain.dlgFileSave.FileName)
        Exit Sub
DefErr:
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub cmdProt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProt.Click
        frmSukProt.Show()
    End Sub

    ''' <summary>
    ''' Opens frmKomment and fills it in the language given by Sprache, 1 to 3; any other value
    ''' leaves it unfilled.
    ''' </summary>
    Private Sub cmdKommentar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKommentar.Click
        frmKomment.Show()
        Select Case Sprache
            Case 1
                Kommentar_dt()
            Case 2
                Kommentar_en()
            Case 3
                Kommentar_es()
        End Select
    End Sub

    ''' <summary>
    ''' A right-click on row 3 explains how the clicked state's total is made up.
    ''' </summary>
    Private Sub grdSchritt_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSchritt.MouseClick
        Dim Diag_G As Integer
        If e.Button = Windows.Forms.MouseButtons.Right Then
            With grdSchritt
                Dim Test As Boolean
                Dim G, K, Diag_K, B_Diff, B_Dif_ges As Integer
                Dim c_x As Integer = grdSchritt.CurrentCell.ColumnIndex 'Aktueller Spaltenindex
                Dim c_y As Integer = grdSchritt.CurrentCell.RowIndex ' Aktueller Zeilenindex
                ' Works from the current cell and handles only row 3, the totals row; the column
                ' is mapped to group and state as in the click handler.
                If c_y <> 3 Then Exit Sub
                Dim X As Integer = 0
                Test = True
                For G = 1 To DesZahl
                    For K = 1 To ZusZahl(G)
                        X = X + 1
                        If X = c_x Then
                            Diag_G = G
                            Diag_K = K
                            Test = False
                        End If
                    Next K
                    If G < DesZahl Then
                        X = X + 1
                    End If
                Next G
                If Test = True Then Exit Sub
                Z_Diag = 0    ''= 1 Wenn CIM(l,m,i,j)<> 0   l =Diskr Einfluss-N   m=Diskr Einfluss-S   
                B_Dif_ges = 0 ''i = Abhängige Desirabilität   j = Zustand Abhängige Desirabilität
                ' Collects every factor whose selected state has a nonzero CIM on the clicked
                ' state Diag_K of Diag_G. Entries 1 to Z_Diag hold the factor, the sign as 1 or -1, and
                ' the value.
                For G = 1 To DesZahl
                    B_Diff = CIM(G, Wahl(G), Diag_G, Diag_K)
                    If B_Diff <> 0 Then
                        Z_Diag = Z_Diag + 1 ''' sonst = 0
                        G_Diag(Z_Diag) = G
                        If B_Diff > 0 Then
                            P_Diag(Z_Diag) = 1
                        Else
                            P_Diag(Z_Diag) = -1
                        End If
                        B_Diag(Z_Diag) = B_Diff
                        B_Dif_ges = B_Dif_ges + B_Diff
                    End If
                Next G
                ' Entry 0 holds the target group and the summed value for TabDiag.
                G_Diag(0) = Diag_G
                B_Diag(0) = B_Dif_ges
                ' The explanation is built only for 1 to 10 contributing factors; with none or
                ' more than 10 nothing is shown. TabDiag fills T_Diag, which is shown as HTML in
                ' frmKomment under the group's DesName.
                If Z_Diag > 0 And Z_Diag < 11 Then
                    Call TabDiag(0, Diag_K)
                    frmKomment.Show()
                    frmKomment.BringToFront()

                    frmKomment.webKomment.DocumentText = T_Diag
                    frmKomment.Text = DesName(Diag_G)

                End If

            End With
        End If

    End Sub

    ''' <summary>
    ''' Switches between showing only each group's chosen state row and showing all rows.
    ''' </summary>
    Private Sub chkHiddenRows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHiddenRows.CheckedChanged
        Dim Diag_G1, Diag_K1 As Integer
        Dim Diag_G, G, K, n As Integer
        With grdSchritt '"""""""""""""""Matrix-Grafik ohne diagonalen Teil 
            Dim a As Integer
            ' When checked, group header rows turn LightSlateGray, rows of unchosen states are
            ' hidden and each chosen row is shaded as in the click handler.
            If chkHiddenRows.Checked Then
                a = 4
                For Diag_G1 = 1 To DesZahl
                    grdSchritt(0, a).Style.BackColor = Color.LightSlateGray

                    For Diag_K1 = 1 To ZusZahl(Diag_G1)
                        a = a + 1
                        If Diag_K1 = Wahl(Diag_G1) Then
                            grdSchritt(0, a).Style.BackColor = Color.Silver
                            Diag_G = 0
                            For G = 1 To DesZahl

                                For K = 1 To ZusZahl(G)
                                    Diag_G = Diag_G + 1
                                    If Diag_G1 <> G Or Diag = 1 Then
                                        grdSchritt(Diag_G, a).Style.BackColor = Color.LightGray
                                    Else : grdSchritt(Diag_G, a).Style.BackColor = Color.White
                                    End If
                                Next K
                                Diag_G = Diag_G + 1
                                If G < DesZahl Then
                                    grdSchritt(Diag_G, a).Style.BackColor = Color.White
                                End If
                            Next G
                        Else : grdSchritt.Rows(a).Visible = False
                        End If
                    Next Diag_K1
                    a = a + 1
                Next Diag_G1
            Else
                ' When unchecked, every state row is shown again, headers return to Silver and
                ' each chosen row turns Tan across all columns; other rows keep their current
                ' colors.
                a = 4
                For Diag_G1 = 1 To DesZahl
                    grdSchritt(0, a).Style.BackColor = Color.Silver

                    For Diag_K1 = 1 To ZusZahl(Diag_G1)
                        a = a + 1
                        grdSchritt.Rows(a).Visible = True
                        If Diag_K1 = Wahl(Diag_G1) Then
                            For n = 0 To .ColumnCount() - 1
                                grdSchritt(n, a).Style.BackColor = Color.Tan
                            Next n
                        End If
                    Next Diag_K1
                    a = a + 1
                Next Diag_G1
            End If
        End With
    End Sub
End Class
