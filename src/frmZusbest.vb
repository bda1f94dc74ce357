''' <summary>
''' Shows a grid of the entries of every group (1 to DesZahl, ZusZahl entries each) with a mark
''' column, and one spare row before each group, and lets clicks mark entries. In FilterContext 1 a
''' group has at most one chosen entry, kept in ZWahl; in FilterContext 2 every entry has its own
''' flag in ScnFilter. While frmSAusgabe is visible and ForceFlag is False, each click rebuilds
''' SznList and its parallel arrays from the full copies SznList0 and the others, keeping only the
''' scenes that match the marks. Closing clears the marks, restores the full lists under the same
''' condition, and resets ForceFlag and FilterContext.
''' </summary>
Friend Class frmZusbest
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.MdiParent = frmMain
        'damit die MdiChild offen ist, wenn die main geöffnet ist.
        frmMain.Show()
    End Sub

    Private Sub frmZusbest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim IntF, IntG, IntI, IntT As Integer

        ' ZWahl(g) = 0 means no entry is chosen in group g.
        For IntG = 1 To DesZahl
            ZWahl(IntG) = 0
        Next
        ' IntI is the row before each group: group g's entries are rows IntI+1 to IntI+ZusZahl(g),
        ' and the next group starts ZusZahl(g)+1 rows later; e.g. ZusZahl 3 and 2 give rows 1–3
        ' and 5–6.
        IntI = 0
        ' Under Mono the grid of this MDI child is already emptied when FormClosed runs.
        If grdZus.RowCount > 0 Then
            For IntG = 1 To DesZahl
                For IntF = 1 To ZusZahl(IntG)
                    grdZus.Item(1, IntI + IntF).Value = " "
                Next
                IntI = IntI + ZusZahl(IntG) + 1
            Next
        End If
        ' Undoes the narrowing done by clicks by copying the full scene list and its parallel
        ' arrays back.
        If ForceFlag = False And frmSAusgabe.Visible = True Then
            '==========================================================================
            '== Liste aller Szenen (SznList) wieder vollständig herstellen 
            '==========================================================================
            SznZahl = SznZahl0
            For IntT = 1 To SznZahl
                SznList(IntT) = SznList0(IntT)
                gList(IntT) = gList0(IntT)
                KO(IntT) = KO0(IntT)
                NIK(IntT) = NIK0(IntT)
                W(IntT) = W0(IntT)
                SznTitel(IntT) = SznTitel0(IntT)
            Next
            If SelectManag = True And FilterContext = 2 Then SelectionManager()
            Protokoll_Fenster()
        End If
        ForceFlag = False
        FilterContext = 1
    End Sub

    Private Sub frmZusbest_Load(ByVal sender As Object, ByVal eventSender As System.EventArgs) Handles MyBase.Load

        Me.Text = X_Zusbest 'X_frm.._grd.. 'Zustand, Merkmal
        Font = New Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ZustandsWahl()
        ' ReDim without Preserve clears every flag, so each opening in FilterContext 2 starts with
        ' no marks.
        If FilterContext = 2 Then ReDim ScnFilter(DesZahl, ZusZahlM)

        Dim B, I As Integer
        ' The grid width is both columns plus 25, capped at 80% of the main window.
        ' Mono sizes the AllCells columns only later unless asked now.
        grdZus.AutoResizeColumns()
        ' E.g. columns of 120 and 40 give 185; with a 1000-wide main window, 185 is below 800 and
        ' is used, while a larger value would be capped at 800.
        B = grdZus.Columns(0).Width + grdZus.Columns(1).Width + 25
        If B < 0.8 * frmMain.Width Then
            grdZus.Width = B
        Else
            grdZus.Width = 0.8 * frmMain.Width
        End If

        ' Starting at 100 makes the test compare the row heights plus 100 with 70% of the main
        ' height; e.g. 20 rows of 22 give 540, below 630 for a height of 900, so the grid gets
        ' 440.
        B = 100
        For I = 0 To grdZus.RowCount - 1
            B = B + grdZus.Rows(I).Height
        Next
        If B < 0.7 * frmMain.Height Then
            grdZus.Height = B - 100
        Else
            grdZus.Height = 0.7 * frmMain.Height - 110
        End If

        Me.Height = grdZus.Height + 120 '425 '332
        Me.Width = grdZus.Width + 100 '300  '345
        grdZus.Top = 20 '45
        grdZus.Left = 50 '5
        Me.Top = 50
        Me.Left = frmMain.Width / 2 - Me.Width / 2 - 20
        'Fenster wird bei jedem Aufrufen in dieser Form aufgebaut

        ForceFlag = True
    End Sub

    Private Sub grdZus_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdZus.CellClick

        Dim IntG, IntH, IntI, IntJ, IntM As Integer
        Dim FlagW, FlagOK As Boolean
        Dim RowInd, ZahlFeld, ZusFeld As Integer

        Dim point As System.Drawing.Point
        point = grdZus.CurrentCellAddress
        RowInd = point.Y

        With grdZus

            ' Walks the row layout used in FormClosed to turn the clicked row into group ZahlFeld
            ' and entry ZusFeld; FlagW stays True for row 0 and for the rows between groups.
            IntH = 0 : FlagW = True
            For IntI = 1 To DesZahl
                For IntJ = 1 To ZusZahl(IntI)
                    IntH = IntH + 1
                    If IntH = RowInd Then ZahlFeld = IntI : ZusFeld = IntJ : FlagW = False
                Next
                If IntI < DesZahl Then IntH = IntH + 1
            Next
            '====================================================================
            '== Abbruch wenn Mausklick in Zwischenüberschrift des Grids *****
            '====================================================================
            If FlagW = True Then Exit Sub

            ' Clicking the chosen entry again clears the choice; clicking another entry replaces
            ' it, so a group keeps at most one.
            If FilterContext = 1 Then
                '======================================================================
                '== Umkehrung des Status im Array ZWahl() aufgrund des Mausklicks ===
                '======================================================================
                If ZWahl(ZahlFeld) = ZusFeld Then ZWahl(ZahlFeld) = 0 Else ZWahl(ZahlFeld) = ZusFeld
            End If
            If FilterContext = 2 Then ScnFilter(ZahlFeld, ZusFeld) = Not ScnFilter(ZahlFeld, ZusFeld)
            If FilterContext = 1 Then
                '==============================================================================
                '== Anzeigen des Ausdrucks << X >> aufgrund des Mausklicks im Grid Zustand ===
                '==============================================================================
                grdZus.Item(1, RowInd).Value = "X"
                ' Blanks every other row of the clicked group; if the click cleared the choice,
                ' ZWahl is 0 and the clicked row is blanked as well.
                IntH = 0
                For IntI = 1 To DesZahl
                    For IntJ = 1 To ZusZahl(IntI)
                        IntH = IntH + 1
                        If IntI = ZahlFeld And IntJ <> ZWahl(IntI) Then grdZus.Item(1, IntH).Value = " "
                    Next
                    If IntI < DesZahl Then IntH = IntH + 1
                Next
            End If
            If FilterContext = 2 Then
                '==============================================================================
                '== Anzeigen des Ausdrucks << X >> aufgrund des Mausklicks im Grid Zustand ===
                '==============================================================================
                IntH = 0
                ' Redraws the marks of the clicked group from ScnFilter, so several rows can show
                ' X.
                For IntI = 1 To DesZahl
                    For IntJ = 1 To ZusZahl(IntI)
                        IntH = IntH + 1
                        If IntI = ZahlFeld Then
                            If ScnFilter(ZahlFeld, IntJ) = True Then grdZus.Item(1, IntH).Value = "X" Else grdZus.Item(1, IntH).Value = " "
                        End If
                    Next
                    If IntI < DesZahl Then IntH = IntH + 1
                Next
            End If
            .CurrentCell = grdZus.Item(1, RowInd)
            ' Mono refits the AllCells columns to changed marks only when asked. It also scrolls a
            ' partly hidden mark column into view and leaves it so, the names out of sight; so the
            ' grid takes both columns plus 25 where that fits, as in Load.
            .AutoResizeColumns()
            IntG = .Columns(0).Width + .Columns(1).Width + 25
            ' The grid and the window only grow here, and only while the wider grid stays below
            ' 80% of the main width.
            If IntG > .Width And IntG < 0.8 * frmMain.Width Then
                .Width = IntG
                Me.Width = IntG + 100
            End If
            If frmSAusgabe.Visible = True And ForceFlag = False Then
                '==========================================================================
                '== Liste aller Szenen (SznList) einschränken -- SznList0 eingrenzen ======
                '==========================================================================
                IntH = 0
                For IntI = 1 To SznZahl0
                    FlagOK = True : IntG = 0
                    For ZahlFeld = 1 To DesZahl
                        ' IntM is the digit at character 2·group of the scene string, i.e. the
                        ' scene's entry in that group; e.g. a scene whose 2nd and 4th characters
                        ' are 3 and 1 has entry 3 in group 1 and entry 1 in group 2.
                        IntM = Val(Mid(SznList0(IntI), (2 * ZahlFeld), 1))

                        If FilterContext = 1 Then
                            For ZusFeld = 1 To ZusZahl(ZahlFeld)
                                ' The scene fails if any marked entry in this group differs from
                                ' its own.
                                If grdZus.Item(1, IntG + ZusFeld).Value = "X" And ZusFeld <> IntM Then FlagOK = False
                            Next
                        End If

                        If FilterContext = 2 Then
                            FlagW = False
                            For ZusFeld = 1 To ZusZahl(ZahlFeld)
                                If grdZus.Item(1, IntG + ZusFeld).Value = "X" Then FlagW = True
                            Next

                            ' A group with any mark rejects the scene unless the scene's own entry
                            ' is marked; a group without marks lets every scene pass.
                            If FlagW = True And grdZus.Item(1, IntG + IntM).Value <> "X" Then FlagOK = False
                        End If
                        ' Skips the group's entries and the row after them, as in the layout walk
                        ' above.
                        IntG = IntG + ZusZahl(ZahlFeld) + 1
                    Next
                    ' Matching scenes are packed to the front of SznList and the parallel arrays,
                    ' and SznZahl becomes their count; slots past it keep their old contents.
                    If FlagOK = True Then
                        IntH = IntH + 1
                        SznList(IntH) = SznList0(IntI)
                        gList(IntH) = gList0(IntI)
                        KO(IntH) = KO0(IntI)
                        NIK(IntH) = NIK0(IntI)
                        W(IntH) = W0(IntI)
                        SznTitel(IntH) = SznTitel0(IntI)
                    End If
                Next
                SznZahl = IntH
                If SelectManag = True And FilterContext = 2 Then SelectionManager()
                Protokoll_Fenster()
            End If
        End With

    End Sub

End Class 'Form
