Imports ScenarioWizard4.My

''' <summary>
''' Each test drives the real forms through their menu items, buttons and grid cells, then checks
''' the shared state they write. That state is chiefly the matrix CIM, indexed (descriptor, variant,
''' descriptor, variant); the comments Texte, indexed by descriptor pair with column 0 for a
''' descriptor's own comment; and the names in DesName and ZusName. Because that state is shared,
''' each test resets in Finally the flags it may have changed, such as CimMod, DzlMod, NumberFlag
''' and the OptDesTyp options, so the next test starts alike.
''' </summary>
Public Class BearbeitenTests

    ''' <summary>
    ''' NumberFlag is set before loading so every project opens in the number view, whatever a
    ''' previous test left; tests that need the sign view switch it off themselves and set it back.
    ''' </summary>
    Private Shared Sub Projekt(ByVal Datei As String)
        NumberFlag = True
        Ui.Projekt(Datei)
    End Sub

    ''' <summary>Runs over every cell (i, j, k, m) of the current matrix.</summary>
    Private Shared Sub Jede(ByVal Pruefen As Action(Of Integer, Integer, Integer, Integer))
        ' The outer pair (i, j) and the inner pair (k, m) both walk all descriptors and their
        ' variants, so blocks with i = k are visited too and a check must hold for them; bounds
        ' are read from DesZahl and ZusZahl at call time, after any edit.
        For i As Integer = 1 To DesZahl
            For j As Integer = 1 To ZusZahl(i)
                For k As Integer = 1 To DesZahl
                    For m As Integer = 1 To ZusZahl(k)
                        Pruefen(i, j, k, m)
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Goes through the grid's own edit cycle rather than setting Value, so the form's handling of
    ''' typed input runs. BeginEdit returns False for a read-only cell, which fails the test at once
    ''' instead of letting the text be dropped; EndEdit commits the text to the cell.
    ''' </summary>
    Private Shared Sub Tippen(ByVal Raster As DataGridView, ByVal Spalte As Integer, ByVal Zeile As Integer, ByVal Text As String)
        Raster.CurrentCell = Raster(Spalte, Zeile)
        Assert.True(Raster.BeginEdit(True))
        Raster.EditingControl.Text = Text
        Raster.EndEdit()
    End Sub

    <Fact>
    Public Sub StrukturBearbeitenNimmtMatrixUndKommentareMit()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   ' The snapshots are taken before any edit; every expected value below is an
                   ' element of A or T with its indices remapped the way the edit should move it.
                   Dim A = CType(CIM.Clone(), Integer(,,,)), T = CType(Texte.Clone(), String(,))
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuDzlBearbeiten.Enabled = True
                   Haupt.mnuDzlBearbeiten.PerformClick()
                   ' The editor is reached only after the confirmation shown by frmJaNein is
                   ' answered with Ja.
                   MyProject.Forms.frmJaNein.cmdJa.PerformClick()
                   Dim Editor = MyProject.Forms.frmDzlEdit, Raster = Editor.grdDzl
                   Try
                       ' Wachstum down below Energie and back up.
                       Raster.CurrentCell = Raster(0, 1)
                       ' Moving descriptor 1 down swaps descriptors 1 and 2 in both the first and
                       ' the third index of CIM, and in both indices of Texte. For example A(2, 1,
                       ' 1, 3) ends up at CIM(1, 1, 2, 3), while in A(1, 3, 4, 1) only the first
                       ' index changes, giving CIM(2, 3, 4, 1).
                       Editor.cmdDown.PerformClick()
                       Assert.Equal({"Energiepreise", "Wirtschaftswachstum"}, {DesName(1), DesName(2)})
                       Assert.Equal({A(1, 1, 2, 1), A(2, 1, 1, 3), A(1, 3, 4, 1)}, {CIM(2, 1, 1, 1), CIM(1, 1, 2, 3), CIM(2, 3, 4, 1)})
                       ' The comment of pair 1 -> 2 becomes that of pair 2 -> 1, and the former 2
                       ' -> 1 comment, empty in this project, lands at 1 -> 2.
                       Assert.Equal({T(1, 2), ""}, {Texte(2, 1), Texte(1, 2)})
                       Raster.CurrentCell = Raster(0, 2)
                       Editor.cmdUp.PerformClick()
                       ' Moving back is the exact inverse, so the whole array and all comments
                       ' must equal the snapshots.
                       Assert.Equal(A, CIM)
                       Assert.Equal(T, Texte)
                       ' hoch right of mittel and back left: rows and columns of the matrix go along.
                       Raster.CurrentCell = Raster(1, 1)
                       ' Column 1 of the grid holds variant 1; cmdRight swaps variants 1 and 2 of
                       ' descriptor 1, so the second index changes where i = 1 and the fourth
                       ' where k = 1: A(1, 2, 2, 1) lands at CIM(1, 1, 2, 1) and A(2, 1, 1, 2) at
                       ' CIM(2, 1, 1, 1).
                       Editor.cmdRight.PerformClick()
                       Assert.Equal({"moderates Wachstum", "hohes Wachstum"}, {ZusName(1, 1), ZusName(1, 2)})
                       Assert.Equal({A(1, 2, 2, 1), A(1, 1, 2, 1), A(2, 1, 1, 2), A(2, 1, 1, 1)}, {CIM(1, 1, 2, 1), CIM(1, 2, 2, 1), CIM(2, 1, 1, 1), CIM(2, 1, 1, 2)})
                       Raster.CurrentCell = Raster(2, 1)
                       Editor.cmdLeft.PerformClick()
                       Assert.Equal("hohes Wachstum", ZusName(1, 1))
                       Assert.Equal(A, CIM)
                       ' A fourth variant for Technik widens the matrix; the old values stay.
                       Raster.CurrentCell = Raster(1, 4)
                       ' With the current cell in row 4, cmdNeu appends a variant to descriptor 4;
                       ' the variant dimensions must grow to 4 while every existing value keeps
                       ' its indices, and the new row and column start at 0.
                       Editor.cmdNeu.PerformClick()
                       ' GetUpperBound(1) is the bound of the variant index j; since indices are
                       ' used from 1, it equals the largest variant count.
                       Assert.Equal({4, 4}, {ZusZahl(4), CIM.GetUpperBound(1)})
                       Assert.Equal({A(4, 3, 1, 1), A(1, 1, 4, 1), 0, 0}, {CIM(4, 3, 1, 1), CIM(1, 1, 4, 1), CIM(4, 4, 1, 1), CIM(1, 1, 4, 4)})
                       ' A fifth descriptor keeps matrix and comments.
                       Raster.CurrentCell = Raster(0, 5)
                       ' Row 5 is past the last descriptor, so cmdNeu here appends descriptor 5;
                       ' the descriptor dimension, checked through GetUpperBound(2), grows to 5.
                       Editor.cmdNeu.PerformClick()
                       Assert.Equal({5, 5}, {DesZahl, CIM.GetUpperBound(2)})
                       Assert.Equal({A(1, 1, 2, 1), A(4, 3, 1, 1)}, {CIM(1, 1, 2, 1), CIM(4, 3, 1, 1)})
                       Assert.Equal({T(1, 2), T(4, 0)}, {Texte(1, 2), Texte(4, 0)})
                       ' Deleting schnell moves mittel and langsam to its place.
                       Raster.CurrentCell = Raster(1, 4)
                       ' Cutting variant 1 of descriptor 4 shifts its variants 2, 3 and 4 down by
                       ' one. The fourth variant added above held only zeros, so slot 3 now reads
                       ' 0; A(4, 2, 1, 2) lands at CIM(4, 1, 1, 2) and A(1, 1, 4, 3) at CIM(1, 1,
                       ' 4, 2).
                       Editor.cmdCut.PerformClick()
                       Assert.Equal({3, 0}, {ZusZahl(4), CIM(4, 3, 1, 1)})
                       Assert.Equal({A(4, 2, 1, 2), A(4, 3, 1, 1), A(1, 2, 4, 2), A(1, 1, 4, 3)}, {CIM(4, 1, 1, 2), CIM(4, 2, 1, 1), CIM(1, 2, 4, 1), CIM(1, 1, 4, 2)})
                       ' Deleting Wachstum moves the others up, with their comments.
                       Raster.CurrentCell = Raster(0, 1)
                       ' Cutting descriptor 1 renumbers descriptors 2 to 5 as 1 to 4 in both
                       ' descriptor indices, on top of the variant shift above. Traced: A(4, 2, 2,
                       ' 1) had become CIM(4, 1, 2, 1) and now is CIM(3, 1, 1, 1); A(3, 1, 4, 3)
                       ' had become CIM(3, 1, 4, 2) and now is CIM(2, 1, 3, 2).
                       Editor.cmdCut.PerformClick()
                       Assert.Equal({"Energiepreise", "Technologischer Fortschritt"}, {DesName(1), DesName(3)})
                       Assert.Equal({A(4, 2, 2, 1), A(3, 1, 4, 3), A(3, 1, 2, 1), A(4, 3, 3, 2)}, {CIM(3, 1, 1, 1), CIM(2, 1, 3, 2), CIM(2, 1, 1, 1), CIM(3, 2, 2, 2)})
                       Assert.Equal(T(4, 0), Texte(3, 0))
                       ' The comment of the deleted pair 1 -> 2 must be gone from every slot, not
                       ' just moved.
                       Assert.DoesNotContain(T(1, 2), Texte.Cast(Of String))
                   Finally
                       ' Runs even when an assertion fails, so the editor is closed and the
                       ' modification flags are cleared before the next test.
                       Editor.cmdEnde.PerformClick()
                       DzlMod = False
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub KommentarFolgtDemDeskriptorAuchOhneMatrix()
        Ui.Run(Sub()
                   ' EnsZahl is cleared and only the descriptor file is loaded, so no project
                   ' matrix comes with it; the comments are written directly into Texte.
                   EnsZahl = 0
                   DZLLaden(Ui.Daten("projekt.dzl"))
                   Texte(1, 0) = "Kommentar Wachstum"
                   Texte(1, 2) = "Wachstum -> Energie"
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuDzlBearbeiten.Enabled = True
                   Haupt.mnuDzlBearbeiten.PerformClick()
                   Dim Editor = MyProject.Forms.frmDzlEdit
                   Try
                       Editor.grdDzl.CurrentCell = Editor.grdDzl(0, 1)
                       Editor.cmdDown.PerformClick()
                       ' Both the descriptor's own comment in column 0 and the pair comment move
                       ' with the descriptor even without a matrix: Texte(1, 0) goes to Texte(2,
                       ' 0) and Texte(1, 2) to Texte(2, 1).
                       Assert.Equal({"Kommentar Wachstum", "", "Wachstum -> Energie"}, {Texte(2, 0), Texte(1, 0), Texte(2, 1)})
                   Finally
                       Editor.cmdEnde.PerformClick()
                       DzlMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub MatrixEditorSchreibtNurMitAccept()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiBearbeiten.Enabled = True
                   Haupt.mnuCiBearbeiten.PerformClick()
                   Dim Edit = MyProject.Forms.frmEdit
                   Try
                       ' Row 3 is hoch (Wachstum), column 5 steigend (Energie).
                       Assert.Equal(" 3", Edit.grdEdit(5, 3).Value)
                       Tippen(Edit.grdEdit, 5, 3, "-1")
                       ' cmdEnde is the accepting close: the typed -1 reaches CIM and the form is
                       ' disposed.
                       Edit.cmdEnde.PerformClick()
                       Assert.True(Edit.IsDisposed)
                       Assert.Equal(-1, CIM(1, 1, 2, 1))
                       Haupt.mnuCiBearbeiten.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       Tippen(Edit.grdEdit, 5, 3, "2")
                       ' Ui.EditorSchliessen closes without accepting, so the typed 2 must not
                       ' reach CIM and the -1 written before stays.
                       Ui.EditorSchliessen(Edit)
                       Assert.True(Edit.IsDisposed)
                       Assert.Equal(-1, CIM(1, 1, 2, 1))
                   Finally
                       ' Called again in case an assertion stopped the test before the editor was
                       ' closed.
                       Ui.EditorSchliessen(Edit)
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ErklaerungGehoertZumPaar()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiBearbeiten.Enabled = True
                   Haupt.mnuCiBearbeiten.PerformClick()
                   Dim Edit = MyProject.Forms.frmEdit
                   Try
                       ' Row 11 is locker (Politik), column 12 mittel (Technik).
                       Edit.grdEdit.CurrentCell = Edit.grdEdit(12, 11)
                       ' A right click on the current cell opens frmTexte for the ordered pair of
                       ' its row and column descriptor; the window title names them as
                       ' row->column.
                       Ui.Klicken(Edit.grdEdit, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                       Dim Fenster = MyProject.Forms.frmTexte
                       Assert.Equal("Politik->Technik", Fenster.Text)
                       Fenster.txtTexte.Text = "Lockere Politik bremst die Technik"
                       Fenster.Close()
                       ' The text is stored on Close under Texte(3, 4), row descriptor first; the
                       ' reverse pair 4 -> 3 stays empty.
                       Assert.Equal({"Lockere Politik bremst die Technik", ""}, {Texte(3, 4), Texte(4, 3)})
                       Ui.Klicken(Edit.grdEdit, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                       ' A second right click on the same cell opens the window with the stored
                       ' text, so it is read back from the same slot.
                       Assert.Equal(Texte(3, 4), MyProject.Forms.frmTexte.txtTexte.Text)
                       MyProject.Forms.frmTexte.Close()
                   Finally
                       Ui.EditorSchliessen(Edit)
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SektorEditorAendertDieMatrix()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCISector.Enabled = True
                   Haupt.mnuCISector.PerformClick()
                   Dim Sektor = MyProject.Forms.frmCIM
                   Try
                       ' Sector Wachstum -> Politik: row hoch, columns streng (-1) and locker (1).
                       Sektor.cboRow.SelectedIndex = 0
                       Sektor.cboCol.SelectedIndex = 2
                       Sektor.grdData.CurrentCell = Sektor.grdData(1, 0)
                       ' cmdMinus lowers the current cell, locker, from 1 to 0; the typed 3
                       ' replaces streng's -1, and both reach CIM without an accepting close.
                       Sektor.cmdMinus.PerformClick()
                       Tippen(Sektor.grdData, 0, 0, "3")
                       Assert.Equal({3, 0}, {CIM(1, 1, 3, 1), CIM(1, 1, 3, 2)})
                       ' In the sign view a typed "--" stands for -2, and Plus takes it to -1.
                       Sektor.Close()
                       NumberFlag = False
                       Haupt.mnuCISector.PerformClick()
                       Sektor = MyProject.Forms.frmCIM
                       Sektor.cboRow.SelectedIndex = 0
                       Sektor.cboCol.SelectedIndex = 2
                       Tippen(Sektor.grdData, 1, 0, "--")
                       Sektor.cmdPlus.PerformClick()
                       ' "--" is read as -2 and cmdPlus raises it by one, so locker ends at -1.
                       Assert.Equal(-1, CIM(1, 1, 3, 2))
                   Finally
                       Sektor.Close()
                       NumberFlag = True
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub StandardisierungGleichtNurUnausgeglicheneZeilenAus()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   Dim A = CType(CIM.Clone(), Integer(,,,))
                   Dim Haupt = MyProject.Forms.frmMain
                   Dim Edit As frmEdit = Nothing
                   Try
                       ' Every row segment of projekt_a sums to 0: a message, and the matrix stays.
                       Dim Vorher As Integer = Ui.Meldungen
                       Haupt.mnuStandardExec.PerformClick()
                       Assert.Equal(1, Ui.Meldungen - Vorher)
                       Assert.False(MyProject.Forms.frmJaNein.Visible)
                       Assert.Equal(A, CIM)
                       ' steigend -> Wachstum made -1, 1, 1: the check marks just that segment.
                       CIM(2, 1, 1, 1) = -1
                       Haupt.mnuStandardTest.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       ' The selected cells are those the check marks: columns 1 to 3 of row 7,
                       ' the segment's three cells. Sorting makes the order of SelectedCells
                       ' irrelevant.
                       Assert.Equal({"1,7", "2,7", "3,7"}, Edit.grdEdit.SelectedCells.Cast(Of DataGridViewCell) _
                                    .Select(Function(z) z.ColumnIndex & "," & z.RowIndex).OrderBy(Function(s) s))
                       Ui.EditorSchliessen(Edit)
                       ' The sign view shows "-", "+", "+" there: the check counts the signs.
                       NumberFlag = False
                       Haupt.mnuStandardTest.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       Assert.Equal({"1,7", "2,7", "3,7"}, Edit.grdEdit.SelectedCells.Cast(Of DataGridViewCell) _
                                    .Select(Function(z) z.ColumnIndex & "," & z.RowIndex).OrderBy(Function(s) s))
                       Ui.EditorSchliessen(Edit)
                       NumberFlag = True
                       ' Its sum 1 over three variants: all times 3, then the segment's mean taken off.
                       Haupt.mnuStandardExec.PerformClick()
                       Assert.True(MyProject.Forms.frmJaNein.Visible)
                       MyProject.Forms.frmJaNein.cmdJa.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       ' Row 3, column 5 held 3 before; times 3 gives 9, and its segment summed to
                       ' 0, so nothing is taken off.
                       Assert.Equal(" 9", Edit.grdEdit(5, 3).Value)
                       ' Traced: -1, 1, 1 times 3 is -3, 3, 3 with sum 3; the mean 1 taken off
                       ' each gives -4, 2, 2.
                       Assert.Equal({-4, 2, 2}, {CIM(2, 1, 1, 1), CIM(2, 1, 1, 2), CIM(2, 1, 1, 3)})
                       ' Every other segment summed to 0, so its mean is 0 and it is just tripled.
                       Jede(Sub(i, j, k, m) If Not (i = 2 And j = 1 And k = 1) Then Assert.Equal(3 * A(i, j, k, m), CIM(i, j, k, m)))
                   Finally
                       Ui.EditorSchliessen(Edit)
                       ' Restored here too, in case an assertion stopped the test while the sign
                       ' view was on.
                       NumberFlag = True
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub FaktorUndTransponieren()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   Dim A = CType(CIM.Clone(), Integer(,,,)), T = Texte(1, 2)
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuFaktor.Enabled = True
                   Haupt.mnuFaktor.PerformClick()
                   Dim Faktor = MyProject.Forms.frmFaktor
                   ' The factor is typed as text and applied to every cell on cmdOK, which also
                   ' disposes the form.
                   Faktor.txtFaktor.Text = "1.5"
                   Faktor.cmdOK.PerformClick()
                   Assert.True(Faktor.IsDisposed)
                   ' Halves are rounded away from zero: 3 gives 5, -1 gives -2.
                   Jede(Sub(i, j, k, m) Assert.Equal(CInt(Math.Round(1.5 * A(i, j, k, m), MidpointRounding.AwayFromZero)), CIM(i, j, k, m)))
                   ' B snapshots the scaled matrix, so the transpose is checked against it and not
                   ' against A.
                   Dim B = CType(CIM.Clone(), Integer(,,,))
                   Haupt.mnuTransponieren.Enabled = True
                   Haupt.mnuTransponieren.PerformClick()
                   ' Transposing swaps each (descriptor, variant) pair with its partner: CIM(i, j,
                   ' k, m) takes B(k, m, i, j), so diagonal blocks are turned within themselves.
                   Jede(Sub(i, j, k, m) Assert.Equal(B(k, m, i, j), CIM(i, j, k, m)))
                   ' Pair comments follow: Texte(1, 2) moves to Texte(2, 1), and the former 2 -> 1
                   ' comment, empty here, lands at 1 -> 2.
                   Assert.Equal({T, ""}, {Texte(2, 1), Texte(1, 2)})
               End Sub)
    End Sub

    <Fact>
    Public Sub ZufallsmatrixIstAusgeglichen()
        Ui.Run(Sub()
                   EnsZahl = 0
                   DZLLaden(Ui.Daten("projekt.dzl"))
                   Dim Haupt = MyProject.Forms.frmMain
                   Try
                       Haupt.mnuZufall.Enabled = True
                       Haupt.mnuZufall.PerformClick()
                       ' The random fill must set CIMFlag, since only the descriptor file was
                       ' loaded.
                       Assert.True(CIMFlag)
                       Jede(Sub(i, j, k, m)
                                ' Each value lies in -3 to 3, and no descriptor influences itself.
                                Assert.InRange(CIM(i, j, k, m), -3, 3)
                                If i = k Then Assert.Equal(0, CIM(i, j, k, m))
                                ' Testing only when m = 1 checks each segment (i, j, k) once: its
                                ' sum over all variants of k must be 0.
                                If m = 1 Then Assert.Equal(0, Enumerable.Range(1, ZusZahl(k)).Sum(Function(n) CIM(i, j, k, n)))
                            End Sub)
                       ' Rules out an all-zero matrix, which would pass every check above.
                       Assert.Contains(CIM.Cast(Of Integer), Function(v) v <> 0)
                   Finally
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ErzwungeneVarianteBestimmtDieSzenarien()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   ForceFlag = False
                   ' The selection window is opened with ForceFlag off and FilterContext 1; the
                   ' scenario list below is checked for these settings.
                   FilterContext = 1
                   Dim Haupt = MyProject.Forms.frmMain
                   Dim Wahl As frmZusbest = Nothing
                   Try
                       Haupt.mnuZusBest.Enabled = True
                       Haupt.mnuZusBest.PerformClick()
                       Wahl = MyProject.Forms.frmZusbest
                       ' Row 2 is moderates Wachstum, clicked as the mouse does: marked, cleared, marked again.
                       ' The names column stays in view each time.
                       For Each Marke As Integer In {2, 0, 2}
                           ' The cell's rectangle is read anew on each pass, so the click hits its
                           ' centre even if the grid has moved.
                           Dim Zelle = Wahl.grdZus.GetCellDisplayRectangle(1, 2, False)
                           Dim Maus As New MouseEventArgs(MouseButtons.Left, 1, Zelle.X + Zelle.Width \ 2, Zelle.Y + Zelle.Height \ 2, 0)
                           ' The click is sent as separate down and up events at the cell's
                           ' centre, the way a mouse delivers them; DoEvents then runs any queued
                           ' messages before the checks.
                           Ui.Klicken(Wahl.grdZus, "OnMouseDown", Maus)
                           Ui.Klicken(Wahl.grdZus, "OnMouseUp", Maus)
                           Application.DoEvents()
                           ' ZWahl(1) holds the forced variant of descriptor 1, 0 for none: one
                           ' click on variant 2 marks it, the next clears it. A scroll offset of 0
                           ' shows the click did not scroll the names column out of view.
                           Assert.Equal({Marke, 0}, {ZWahl(1), Wahl.grdZus.HorizontalScrollingOffset})
                       Next
                       Haupt.mnuCiStatAtt.Enabled = True
                       ' The scenario evaluation runs with descriptor 1 forced to variant 2.
                       Haupt.mnuCiStatAtt.PerformClick()
                       ' Wachstum's own balance is no longer asked: in 2 2 1 1 it would rather be hoch.
                       Assert.Equal({" 2 2 1 1", " 2 1 2 2"}, SznList.Skip(1).Take(SznZahl))
                   Finally
                       If Wahl IsNot Nothing Then Wahl.Close()
                       ' The evaluation opens frmSAusgabe, which is closed here along with the
                       ' selection window.
                       MyProject.Forms.frmSAusgabe.Close()
                       ForceFlag = False
                       ' Every forced choice is cleared so no later test runs with a forced
                       ' variant.
                       For i As Integer = 1 To DesZahl
                           ZWahl(i) = 0
                       Next
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub EnsembleSummeUndDissens()
        Ui.Run(Sub()
                   ' projekt_c is projekt_a with the signs of steigend -> Wachstum turned round.
                   Projekt("projekt_a.scw")
                   Dim A = CType(CIM.Clone(), Integer(,,,)), TA = Texte(1, 2)
                   Dim Haupt = MyProject.Forms.frmMain
                   Try
                       ' Loads both projects as ensemble members; it is called again before each
                       ' measure, so each runs on the two members rather than on the previous
                       ' result.
                       Ui.EnsembleLaden("projekt_a.scw", "projekt_c.scw")
                       Haupt.mnuCiEnsMit.PerformClick()
                       ' The sum doubles every cell where both members agree; in the segment where
                       ' projekt_c has the opposite signs, a + (-a) gives 0.
                       Jede(Sub(i, j, k, m) Assert.Equal(If(i = 2 And j = 1 And k = 1, 0, 2 * A(i, j, k, m)), CIM(i, j, k, m)))
                       Dim Absatz As String = vbCrLf & vbCrLf
                       ' Pair comments of the members are joined, each headed by its file name and
                       ' a colon, with a blank line after each part.
                       Assert.Equal("projekt_a.scw:" & Absatz & TA & Absatz & "projekt_c.scw:" & Absatz & "Gegenlaeufige Einschaetzung" & Absatz, Texte(1, 2))
                       ' -2 against 2 spreads by 2.83, 1 against -1 by 1.41.
                       Ui.EnsembleLaden("projekt_a.scw", "projekt_c.scw")
                       Haupt.mnuEnsDisStdDev.PerformClick()
                       ' The sample standard deviation of a and -a is |a| times the square root of
                       ' 2, rounded to the nearest integer: 2.83 gives 3, 1.41 gives 1. Equal
                       ' values spread by 0, so every other cell is 0.
                       Jede(Sub(i, j, k, m) Assert.Equal(If(i = 2 And j = 1 And k = 1, If(m = 1, 3, 1), 0), CIM(i, j, k, m)))
                       Ui.EnsembleLaden("projekt_a.scw", "projekt_c.scw")
                       Haupt.mnuEnsDisSigns.PerformClick()
                       ' The sign measure gives 1 where the members' signs differ and 0 where they
                       ' agree.
                       Jede(Sub(i, j, k, m) Assert.Equal(If(i = 2 And j = 1 And k = 1, 1, 0), CIM(i, j, k, m)))
                   Finally
                       ' No ensemble stays loaded for later tests.
                       EnsZahl = 0
                       Haupt.mnuDesTyp.Enabled = True
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub DeskriptortypSchreibtDieMatrixUm()
        Ui.Run(Sub()
                   ' Three descriptors of two variants; Nachfrage -> Preis is 1, -1 / -2, 2.
                   Projekt("projekt_binaer.scw")
                   Dim Haupt = MyProject.Forms.frmMain
                   Dim Edit As frmEdit = Nothing
                   Try
                       Haupt.mnuDesTyp.Enabled = True
                       Haupt.mnuDesTyp.PerformClick()
                       ' After optEvent the variants of descriptor 3 are named "0" and "1". Traced
                       ' for Nachfrage -> Preis, the row of variant 1 becomes 0, 0 while variant 2
                       ' keeps -2, 2.
                       MyProject.Forms.frmMuster.optEvent.Checked = True
                       MyProject.Forms.frmMuster.cmdOK.PerformClick()
                       Assert.Equal({"0", "1"}, {ZusName(3, 1), ZusName(3, 2)})
                       Assert.Equal({0, 0, -2, 2}, {CIM(1, 1, 2, 1), CIM(1, 1, 2, 2), CIM(1, 2, 2, 1), CIM(1, 2, 2, 2)})
                       Haupt.mnuDesTyp.PerformClick()
                       ' Under optPol2 the variants are "-" and "+", and the first row becomes the
                       ' negated second: from -2, 2 the block turns to 2, -2 / -2, 2.
                       MyProject.Forms.frmMuster.optPol2.Checked = True
                       MyProject.Forms.frmMuster.cmdOK.PerformClick()
                       Assert.Equal({"-", "+"}, {ZusName(3, 1), ZusName(3, 2)})
                       Assert.Equal({2, -2, -2, 2}, {CIM(1, 1, 2, 1), CIM(1, 1, 2, 2), CIM(1, 2, 2, 1), CIM(1, 2, 2, 2)})
                       ' The editor then has one cell per pair of descriptors.
                       Haupt.mnuCiBearbeiten.Enabled = True
                       Haupt.mnuCiBearbeiten.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       ' In this mode the editor has one cell per descriptor pair rather than one
                       ' per variant pair, which the row count reflects.
                       Assert.Equal(4, Edit.grdEdit.RowCount)
                       Assert.Equal(" 2", Edit.grdEdit(2, 1).Value)
                       ' One typed value v is spread over the block as v, -v / -v, v: -3 gives -3,
                       ' 3 / 3, -3 for descriptor 1 -> 3.
                       Tippen(Edit.grdEdit, 3, 1, "-3")
                       Edit.cmdEnde.PerformClick()
                       Assert.Equal({-3, 3, 3, -3}, {CIM(1, 1, 3, 1), CIM(1, 1, 3, 2), CIM(1, 2, 3, 1), CIM(1, 2, 3, 2)})
                   Finally
                       Ui.EditorSchliessen(Edit)
                       CimMod = False
                       ' The default descriptor type is restored, since these options outlive the
                       ' test.
                       OptDesTyp1 = True
                       OptDesTyp2 = False
                       OptDesTyp3 = False
                       OptDesTyp4 = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub NeuesProjektBeginntMehrwertig()
        Ui.Run(Sub()
                   Projekt("projekt_binaer.scw")
                   Dim Haupt = MyProject.Forms.frmMain
                   Dim Edit As frmEdit = Nothing
                   Try
                       Haupt.mnuDesTyp.Enabled = True
                       Haupt.mnuDesTyp.PerformClick()
                       MyProject.Forms.frmMuster.optPol2.Checked = True
                       MyProject.Forms.frmMuster.cmdOK.PerformClick()
                       ' Project A, loaded next, opens with one row per variant, and Accept keeps its matrix.
                       Projekt("projekt_a.scw")
                       Dim A = CType(CIM.Clone(), Integer(,,,))
                       Haupt.mnuCiBearbeiten.Enabled = True
                       Haupt.mnuCiBearbeiten.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       Assert.Equal(" 3", Edit.grdEdit(5, 3).Value)
                       ' Accept without any typed change must leave the matrix exactly as loaded,
                       ' so nothing from the earlier type change is applied to it.
                       Edit.cmdEnde.PerformClick()
                       Assert.Equal(A, CIM)
                   Finally
                       Ui.EditorSchliessen(Edit)
                       CimMod = False
                       OptDesTyp1 = True
                       OptDesTyp2 = False
                       OptDesTyp3 = False
                       OptDesTyp4 = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub LoeschenBehaeltGetippteNamen()
        Ui.Run(Sub()
                   Projekt("projekt_a.scw")
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuDzlBearbeiten.Enabled = True
                   Haupt.mnuDzlBearbeiten.PerformClick()
                   MyProject.Forms.frmJaNein.cmdJa.PerformClick()
                   Dim Editor = MyProject.Forms.frmDzlEdit, Raster = Editor.grdDzl
                   Try
                       ' Technik's third variant renamed, its second deleted: the new name moves up.
                       Tippen(Raster, 3, 4, "sehr langsam")
                       Raster.CurrentCell = Raster(2, 4)
                       Editor.cmdCut.PerformClick()
                       ' After variant 2 is cut, the typed name shows at column 2 in the grid and
                       ' is also in ZusName(4, 2), so the cut keeps the uncommitted edit.
                       Assert.Equal({"sehr langsam", "sehr langsam"}, {CStr(Raster(2, 4).Value), ZusName(4, 2)})
                       ' Technik renamed, Politik deleted: Technik's new name moves to row 3.
                       Tippen(Raster, 0, 4, "Technik")
                       Raster.CurrentCell = Raster(0, 3)
                       Editor.cmdCut.PerformClick()
                       ' Row 4's typed name moves up to row 3, both in the grid and in DesName,
                       ' when descriptor 3 is cut.
                       Assert.Equal({"Technik", "Technik"}, {CStr(Raster(0, 3).Value), DesName(3)})
                   Finally
                       Editor.cmdEnde.PerformClick()
                       DzlMod = False
                       CimMod = False
                   End Try
               End Sub)
    End Sub

End Class
