''' <summary>
''' Edits a four-index matrix CIM one block at a time. ZRow and ZCol pick the block, and GenGrid
''' fills grdData with its ZusZahl(ZRow) by ZusZahl(ZCol) cells and lays out the headings and
''' controls; grdData_CellValueChanged writes each edit back into CIM(ZRow, row, ZCol, col). Every
''' change of block runs through the two combo boxes: their SelectedIndexChanged handlers first
''' store the free text of the previous block (ZRowR, ZColR) in Texte and then call GenGrid, while
''' the arrow buttons and clicks on the overview map only change ZRow or ZCol and set a combo index.
''' frmCIM_Paint draws that overview map of all blocks, coloured by whether each holds values, text
''' or both, together with three fill ratios. Load disables the main window's menus and toolbar
''' buttons, and FormClosing stores the last text, recomputes CIMax and enables them again.
''' </summary>
Public Class frmCIM

    ''' <summary>
    ''' 1-based index of the block column on show, one more than cboCol.SelectedIndex after a
    ''' selection event; it is the third index of CIM and the second index of Texte.
    ''' </summary>
    Public ZCol As Integer
    ''' <summary>
    ''' 1-based index of the block row on show, one more than cboRow.SelectedIndex after a selection
    ''' event; it is the first index of CIM and of Texte.
    ''' </summary>
    Public ZRow As Integer
    ''' <summary>
    ''' Block column whose text txtSector currently holds. The selection handlers store txtSector
    ''' into Texte(ZRowR, ZColR) before switching, and only then set this field to the new ZCol. It
    ''' starts at 0, so the first selection event during load skips that store.
    ''' </summary>
    Public ZColR As Integer
    ''' <summary>
    ''' Block row whose text txtSector currently holds, paired with ZColR in the same way.
    ''' </summary>
    Public ZRowR As Integer
    ''' <summary>
    ''' 0 or 1, and 1 while the right-hand panel with txtDesRow and txtDesCol is open. Layout
    ''' multiplies it by DesWidth, so each width formula adds that panel only when it is shown.
    ''' </summary>
    Public DesFlag As Integer
    ''' <summary>
    ''' Width in pixels of either side panel. It is set to 220 at load, and cmdDes_Click and
    ''' cmdNavi_Click add it to or remove it from Me.Width.
    ''' </summary>
    Public DesWidth As Integer
    ''' <summary>
    ''' 0 or 1, and 1 while the left-hand overview map panel is shown. It gates map clicks in
    ''' frmCIM_Click and the map drawing in frmCIM_Paint, and GenGrid shifts the left coordinates by
    ''' NaviFlag * DesWidth.
    ''' </summary>
    Public NaviFlag As Integer
    ''' <summary>
    ''' Widest name label measured in frmCIM_Load, between 10 and 400 pixels. GenGrid reserves this
    ''' width beside the grid and uses it in the form width.
    ''' </summary>
    Public LMax As Integer

    ''' <summary>
    ''' A click on the overview map picks a block and selects it through the combo boxes. A click
    ''' anywhere else only clears the grid's selection highlight, but the current ZRow and ZCol are
    ''' still applied to the combos.
    ''' </summary>
    Private Sub frmCIM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Dim xpos As Integer, ypos As Integer, xstart As Integer, xend As Integer, ystart As Integer, yend As Integer
        Dim w As Integer
        Dim xcentre As Integer
        Dim cfield As Integer

        ' Commits a pending cell edit first, so that grdData_CellValueChanged writes it into the
        ' block still on show before ZRow or ZCol can change.
        grdData.EndEdit()

        ' GenGrid recentres the form by setting Me.Left. The position saved here is restored at
        ' the end, so the window stays in place while the user clicks through the map.
        xcentre = Me.Left
        xpos = PointToClient(MousePosition).X
        ypos = PointToClient(MousePosition).Y

        ' This map geometry must match frmCIM_Paint. Cells are cfield pixels square, where cfield
        ' is 200 \ DesZahl capped at 10. Example with DesZahl = 8: cfield = 10 and w = 110 - 40 =
        ' 70, so the map spans x 70 to 150 and starts at y 90.
        cfield = 200 \ DesZahl
        If cfield > 10 Then cfield = 10

        w = 110 - ((cfield * DesZahl) \ 2)
        If w < 20 Then w = 20

        xstart = w
        ystart = 80 + cfield

        xend = xstart + (cfield * DesZahl)
        yend = ystart + ((cfield + 1) * DesZahl)

        ' Only clicks inside the map area count, and only while the map panel is shown.
        If NaviFlag = 1 And xpos > xstart And xpos < xend And ypos > ystart And ypos < yend Then
            ' Turns the pixel offset into a 1-based cell index. Example with cfield = 10 and
            ' xstart = 70: a click at x = 83 gives 1.3 + 0.5 = 1.8, which rounds to column 2. The
            ' accepted height is (cfield + 1) * DesZahl, so the clamps below keep ZRow and ZCol
            ' within 1 to DesZahl.
            ZRow = Math.Round(((ypos - ystart) / cfield) + 0.5)
            ZCol = Math.Round(((xpos - xstart) / cfield) + 0.5)

            If ZRow < 1 Then ZRow = 1
            If ZRow > DesZahl Then ZRow = DesZahl

            If ZCol < 1 Then ZCol = 1
            If ZCol > DesZahl Then ZCol = DesZahl
        Else
            ' Outside the map, the combo updates below leave ZRow and ZCol unchanged, so no
            ' selection event is raised.
            grdData.CurrentCell.Selected = False
        End If

        ' Setting an index raises SelectedIndexChanged only when the index actually changes; that
        ' handler stores the text and calls GenGrid. ZCol is already updated before the row
        ' handler runs, so when both change, the row handler already draws the final block.
        cboRow.SelectedIndex = ZRow - 1
        cboRow.Update()
        cboCol.SelectedIndex = ZCol - 1
        cboCol.Update()

        ' Undoes the recentring that GenGrid did during the selection events.
        Me.Left = xcentre
    End Sub

    ''' <summary>
    ''' Before the editor closes, stores the last text, finds the largest matrix entry and gives the
    ''' main window back its menus.
    ''' </summary>
    Private Sub frmCIM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim di As Integer, du As Integer, dj As Integer, dv As Integer

        CIMax = 0
        ' ZusZahl bounds each state index, so only entries that belong to existing states are
        ' scanned. Because CIMax starts at 0, a matrix holding only zero or negative entries
        ' yields 0.
        For di = 1 To DesZahl
            For du = 1 To ZusZahl(di)
                For dj = 1 To DesZahl
                    For dv = 1 To ZusZahl(dj)
                        If CIM(di, du, dj, dv) > CIMax Then CIMax = CIM(di, du, dj, dv)
                    Next dv
                Next dj
            Next du
        Next di

        ' Stores the text of the shown block. Without this, the last edits in txtSector would
        ' never reach Texte.
        CheckText()

        ' Re-enables the menus and toolbar buttons that frmCIM_Load disabled, along with the
        ' analysis entries; mnuCiEnsMit and mnuCIEnsDis are explicitly left disabled.
        CIMFlag = True
        frmMain.mnuDzlSpeichern.Enabled = True
        frmMain.mnuProjectInfo.Enabled = True
        frmMain.mnuCiStandard.Enabled = True
        frmMain.mnuCiStatAtt.Enabled = True
        frmMain.mnuSystemGrid.Enabled = True
        frmMain.mnuProfilAnaP.Enabled = True
        frmMain.mnuCiEinzel.Enabled = True
        frmMain.mnuKonsStat.Enabled = True
        frmMain.mnuEinflAna.Enabled = True
        frmMain.mnuDzlBearbeiten.Enabled = True
        frmMain.mnuFaktor.Enabled = True
        frmMain.mnuTransponieren.Enabled = True

        frmMain.mnuCiEnsMit.Enabled = False
        frmMain.mnuCIEnsDis.Enabled = False
        frmMain.mnuZusBest.Enabled = True

        frmMain.mnuDatei.Enabled = True
        frmMain.mnuBearbeiten.Enabled = True
        frmMain.mnuAuswertung.Enabled = True
        frmMain.mnuBooks.Enabled = True
        frmMain.mnuPresentation.Enabled = True
        frmMain.mnuOptionen.Enabled = True
        frmMain.mnuPresentation.Enabled = True

        frmMain.ToolStripButton1.Enabled = True
        frmMain.ToolStripButton2.Enabled = True
        frmMain.ToolStripButton3.Enabled = True
        frmMain.ToolStripButton4.Enabled = True
        frmMain.ToolStripButton5.Enabled = True
        frmMain.ToolStripButton6.Enabled = True
        frmMain.ToolStripButton8.Enabled = True
        frmMain.ToolStripButton9.Enabled = True
        frmMain.ToolStripButton10.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the captions and combo lists, measures LMax, builds the first view and locks the main
    ''' window's menus.
    ''' </summary>
    Private Sub frmCIM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer, du As Integer, dl As Integer, temp As Integer

        Me.Text = X_EditSec_Name & ": " & CIMDateiName

        lblTitel1.Text = X_EditSec_Tit1
        lblTitel3.Text = X_EditSec_Tit3
        lblCboCol.Text = X_EditSec_SelCol
        lblCboRow.Text = X_EditSec_SelRow
        lblSectorText.Text = X_EditSec_Exp

        ' With Diag = 0 the diagonal blocks are locked, so the first view starts at row 2, column
        ' 1 rather than on a locked block. This needs at least two entries in DesName, because
        ' cboRow.SelectedIndex becomes 1.
        ZCol = 1
        If Diag <> 0 Then
            ZRow = 1
        Else
            ZRow = 2
        End If
        DesFlag = 0
        DesWidth = 220
        NaviFlag = 0

        For i = 1 To DesZahl
            cboCol.Items.Add(DesName(i))
        Next i
        ' Setting the index raises cboCol_SelectedIndexChanged, which already calls GenGrid. LMax
        ' is still 0 at that point, so the explicit GenGrid call further down lays the form out
        ' again with the measured width.
        cboCol.SelectedIndex = ZCol - 1

        For i = 1 To DesZahl
            cboRow.Items.Add(DesName(i))
        Next i
        cboRow.SelectedIndex = ZRow - 1

        ' Places cboCol 20 pixels to the right of cboRow; GenGrid repeats this placement on every
        ' rebuild.
        cboCol.Left = cboRow.Left + cboRow.Width + 20
        ' Marks the block now on show as the owner of txtSector's text, so the next selection
        ' event stores the text under the right indexes.
        ZColR = ZCol
        ZRowR = ZRow

        ' Measures every DesName and ZusName text with autosized labels and keeps the widest,
        ' starting from 10 and capped at 400 below. Example: names 60, 145 and 90 pixels wide give
        ' LMax = 145.
        LMax = 10
        lblRowVar0.AutoSize = True
        lblRowVar1.AutoSize = True
        For du = 1 To DesZahl
            lblRowVar0.Text = DesName(du)
            temp = lblRowVar0.Width
            If temp > LMax Then LMax = temp
            For dl = 1 To ZusZahl(du)
                lblRowVar1.Text = ZusName(du, dl)
                temp = lblRowVar1.Width
                If temp > LMax Then LMax = temp
            Next dl
        Next du
        If LMax > 400 Then LMax = 400
        ' Turns autosize off and clears the text so that GenGrid gets the labels back as
        ' fixed-width headings.
        lblRowVar0.AutoSize = False
        lblRowVar1.AutoSize = False
        lblRowVar0.Text = ""
        lblRowVar1.Text = ""
        GenGrid()

        ' Locks the main window's menus and toolbar while this editor is open; frmCIM_FormClosing
        ' enables them again.
        frmMain.mnuDatei.Enabled = False
        frmMain.mnuBearbeiten.Enabled = False
        frmMain.mnuAuswertung.Enabled = False
        frmMain.mnuBooks.Enabled = False
        frmMain.mnuPresentation.Enabled = False
        frmMain.mnuOptionen.Enabled = False
        frmMain.ToolStripButton1.Enabled = False
        frmMain.ToolStripButton2.Enabled = False
        frmMain.ToolStripButton3.Enabled = False
        frmMain.ToolStripButton4.Enabled = False
        frmMain.ToolStripButton5.Enabled = False
        frmMain.ToolStripButton6.Enabled = False
        frmMain.ToolStripButton8.Enabled = False
        frmMain.ToolStripButton9.Enabled = False
        frmMain.ToolStripButton10.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for block (ZRow, ZCol) from CIM and positions every control. It runs after
    ''' each selection, plus or minus step and panel toggle, and each time it overwrites the cell
    ''' colours, the txtSector text and the form size.
    ''' </summary>
    Private Sub GenGrid()
        Dim du As Integer, dl As Integer
        Dim Wert As String, SumboldW As Integer, SumboldH As Integer
        Dim rowheadmax As Integer, colheadmax As Integer
        Dim shift As Integer

        grdData.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        ' The column count comes from the column item's states and the row count from the row
        ' item's, matching CIM(ZRow, row, ZCol, col).
        grdData.ColumnCount = ZusZahl(ZCol)
        grdData.RowCount = ZusZahl(ZRow)

        ' Black is the background of an editable block; after GenGrid, the selection handlers
        ' switch it to gray for a locked diagonal block.
        grdData.DefaultCellStyle.BackColor = Color.Black
        grdData.DefaultCellStyle.ForeColor = Color.White

        ' rowheadmax is first used as the grid top. It sits below cmdNavD, leaving room for
        ' ZusZahlM + 1 label heights where the column headings stack above the grid, and never
        ' higher than cmdNavL.Top + 60. Example: cmdNavD.Top = 100, label height 20 and ZusZahlM =
        ' 4 give 240.
        lblRowVar0.Text = DesName(ZRow)

        rowheadmax = cmdNavD.Top + 40 + lblRowVar0.Height * (ZusZahlM + 1)
        lblRowVar0.Text = ""
        If rowheadmax < cmdNavL.Top + 60 Then rowheadmax = cmdNavL.Top + 60
        grdData.Top = rowheadmax
        ' These left positions are provisional; grdData.Left, the titles and cboRow are placed
        ' again further down.
        If NaviFlag = 1 Then
            grdData.Left = 270 + DesWidth
            lblTitel1.Left = 20 + DesWidth
            lblTitel2.Left = 20 + DesWidth
            lblTitel3.Left = 20 + DesWidth
            lblTitel4.Left = 20 + DesWidth
            cboRow.Left = 20 + DesWidth
            lblCboRow.Left = 20 + DesWidth
        Else
            grdData.Left = 270
            lblTitel1.Left = 20
            lblTitel2.Left = 20
            lblTitel3.Left = 20
            lblTitel4.Left = 20
            cboRow.Left = 20
            lblCboRow.Left = 20
        End If

        ' Hiding the grid while filling makes grdData_CellValueChanged skip its write into CIM, so
        ' the values set here are not stored back. In this loop, rowheadmax and colheadmax serve
        ' as 0-based row and column counters.
        grdData.Visible = False
        rowheadmax = -1

        'would be more elegant to use an recordset
        For du = 1 To ZusZahl(ZRow)
            rowheadmax = rowheadmax + 1
            colheadmax = -1
            For dl = 1 To ZusZahl(ZCol)
                colheadmax = colheadmax + 1
                ' In number mode a cell shows Str of the entry, so 2 becomes " 2". In sign mode
                ' the magnitude is drawn as repeated signs: 2 becomes "++" in LightGreen, -3
                ' becomes "---" in OrangeRed, and 0 stays empty.
                If NumberFlag Then
                    Wert = Str(CIM(ZRow, du, ZCol, dl))
                Else
                    Wert = ""
                End If
                If (NumberFlag = False) And (CIM(ZRow, du, ZCol, dl) > 0) Then
                    grdData.Item(colheadmax, rowheadmax).Style.ForeColor = Color.LightGreen
                    Wert = StrDup(Math.Abs(CIM(ZRow, du, ZCol, dl)), "+")
                End If
                If (NumberFlag = False) And (CIM(ZRow, du, ZCol, dl) < 0) Then
                    grdData.Item(colheadmax, rowheadmax).Style.ForeColor = Color.OrangeRed
                    Wert = StrDup(Math.Abs(CIM(ZRow, du, ZCol, dl)), "-")
                End If
                grdData.Item(colheadmax, rowheadmax).Value = Wert
            Next dl
        Next du
        grdData.Visible = True

        ' Sizes the grid to the sum of its column widths and row heights plus 1 per line, so the
        ' control just encloses every cell. Example: three columns 100 pixels wide give a width of
        ' 303.
        SumboldW = 0
        For du = 1 To grdData.ColumnCount
            SumboldW = SumboldW + grdData.Columns(du - 1).Width + 1
        Next du
        grdData.Width = SumboldW

        SumboldH = 0
        For du = 1 To grdData.RowCount
            SumboldH = SumboldH + grdData.Rows(du - 1).Height + 1
        Next du
        grdData.Height = SumboldH + 1

        ' Row headings: lblRowVar0 holds DesName(ZRow) one row above the grid top, and lblRowVar1
        ' to lblRowVar9 hold ZusName(ZRow, k) level with grid row k - 1. SumboldH steps down one
        ' row height per heading.
        SumboldH = grdData.Top

        rowheadmax = 0
        lblRowVar1.Visible = False
        lblRowVar2.Visible = False
        lblRowVar3.Visible = False
        lblRowVar4.Visible = False
        lblRowVar5.Visible = False
        lblRowVar6.Visible = False
        lblRowVar7.Visible = False
        lblRowVar8.Visible = False
        lblRowVar9.Visible = False


        lblRowVar0.AutoSize = True
        lblRowVar0.Text = DesName(ZRow)
        ' rowheadmax now collects the width of the widest heading; lblRowVar0 is allowed 2 extra
        ' pixels.
        If (lblRowVar0.Width + 2) > rowheadmax Then rowheadmax = lblRowVar0.Width + 2
        lblRowVar0.Visible = True
        lblRowVar0.Top = SumboldH - grdData.Rows(0).Height

        lblRowVar1.AutoSize = True
        lblRowVar1.Text = ZusName(ZRow, 1)
        If lblRowVar1.Width > rowheadmax Then rowheadmax = lblRowVar1.Width
        lblRowVar1.Visible = True
        lblRowVar1.Top = SumboldH

        SumboldH = SumboldH + grdData.Rows(0).Height
        If ZusZahl(ZRow) > 1 Then
            lblRowVar2.AutoSize = True
            lblRowVar2.Text = ZusName(ZRow, 2)
            If lblRowVar2.Width > rowheadmax Then rowheadmax = lblRowVar2.Width
            lblRowVar2.Visible = True
            lblRowVar2.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(1).Height
        End If

        If ZusZahl(ZRow) > 2 Then
            lblRowVar3.AutoSize = True
            lblRowVar3.Text = ZusName(ZRow, 3)
            If lblRowVar3.Width > rowheadmax Then rowheadmax = lblRowVar3.Width
            lblRowVar3.Visible = True
            lblRowVar3.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(2).Height
        End If

        If ZusZahl(ZRow) > 3 Then
            lblRowVar4.AutoSize = True
            lblRowVar4.Text = ZusName(ZRow, 4)
            If lblRowVar4.Width > rowheadmax Then rowheadmax = lblRowVar4.Width
            lblRowVar4.Visible = True
            lblRowVar4.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(3).Height
        End If

        If ZusZahl(ZRow) > 4 Then
            lblRowVar5.AutoSize = True
            lblRowVar5.Text = ZusName(ZRow, 5)
            If lblRowVar5.Width > rowheadmax Then rowheadmax = lblRowVar5.Width
            lblRowVar5.Visible = True
            lblRowVar5.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(4).Height
        End If

        If ZusZahl(ZRow) > 5 Then
            lblRowVar6.AutoSize = True
            lblRowVar6.Text = ZusName(ZRow, 6)
            If lblRowVar6.Width > rowheadmax Then rowheadmax = lblRowVar6.Width
            lblRowVar6.Visible = True
            lblRowVar6.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(5).Height
        End If


        If ZusZahl(ZRow) > 6 Then
            lblRowVar7.AutoSize = True
            lblRowVar7.Text = ZusName(ZRow, 7)
            If lblRowVar7.Width > rowheadmax Then rowheadmax = lblRowVar7.Width
            lblRowVar7.Visible = True
            lblRowVar7.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(6).Height
        End If

        If ZusZahl(ZRow) > 7 Then
            lblRowVar8.AutoSize = True
            lblRowVar8.Text = ZusName(ZRow, 8)
            If lblRowVar8.Width > rowheadmax Then rowheadmax = lblRowVar8.Width
            lblRowVar8.Visible = True
            lblRowVar8.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(7).Height
        End If

        If ZusZahl(ZRow) > 8 Then
            lblRowVar9.AutoSize = True
            lblRowVar9.Text = ZusName(ZRow, 9)
            If lblRowVar9.Width > rowheadmax Then rowheadmax = lblRowVar9.Width
            lblRowVar9.Visible = True
            lblRowVar9.Top = SumboldH
            SumboldH = SumboldH + grdData.Rows(8).Height
        End If
        ' Gives all row headings one common width, capped at 400, and the row height, so that
        ' their right edges line up once their Left is set from grdData.Left further down.
        If rowheadmax > 400 Then rowheadmax = 400
        lblRowVar0.AutoSize = False
        lblRowVar0.Width = rowheadmax
        lblRowVar0.Height = grdData.Rows(0).Height
        lblRowVar1.AutoSize = False
        lblRowVar1.Width = rowheadmax
        lblRowVar1.Height = grdData.Rows(0).Height
        If ZusZahl(ZRow) > 1 Then
            lblRowVar2.AutoSize = False
            lblRowVar2.Width = rowheadmax
            lblRowVar2.Height = grdData.Rows(1).Height
        End If

        If ZusZahl(ZRow) > 2 Then
            lblRowVar3.AutoSize = False
            lblRowVar3.Width = rowheadmax
            lblRowVar3.Height = grdData.Rows(2).Height
        End If

        If ZusZahl(ZRow) > 3 Then
            lblRowVar4.AutoSize = False
            lblRowVar4.Width = rowheadmax
            lblRowVar4.Height = grdData.Rows(3).Height
        End If

        If ZusZahl(ZRow) > 4 Then
            lblRowVar5.AutoSize = False
            lblRowVar5.Width = rowheadmax
            lblRowVar5.Height = grdData.Rows(4).Height
        End If

        If ZusZahl(ZRow) > 5 Then
            lblRowVar6.AutoSize = False
            lblRowVar6.Width = rowheadmax
            lblRowVar6.Height = grdData.Rows(5).Height
        End If

        If ZusZahl(ZRow) > 6 Then
            lblRowVar7.AutoSize = False
            lblRowVar7.Width = rowheadmax
            lblRowVar7.Height = grdData.Rows(6).Height
        End If


        If ZusZahl(ZRow) > 7 Then
            lblRowVar8.AutoSize = False
            lblRowVar8.Width = rowheadmax
            lblRowVar8.Height = grdData.Rows(7).Height
        End If

        If ZusZahl(ZRow) > 8 Then
            lblRowVar9.AutoSize = False
            lblRowVar9.Width = rowheadmax
            lblRowVar9.Height = grdData.Rows(8).Height
        End If
        ' Spaltenüberschrift "Spaltenarray" ausgeben

        SumboldW = grdData.Left
        ' Column headings form a staircase. With n = ZusZahl(ZCol), heading k sits at grdData.Top
        ' - 20 * (n - k + 1), and lblColVar0 sits 20 pixels above heading 1. Example with n = 3:
        ' tops at Top - 60, Top - 40 and Top - 20, and the item name at Top - 80. frmCIM_Paint
        ' draws a line from each column up to its heading.
        SumboldH = grdData.Top - (20 * ZusZahl(ZCol))

        colheadmax = 0
        lblColVar1.Visible = False
        lblColVar2.Visible = False
        lblColVar3.Visible = False
        lblColVar4.Visible = False
        lblColVar5.Visible = False
        lblColVar6.Visible = False
        lblColVar7.Visible = False
        lblColVar8.Visible = False
        lblColVar9.Visible = False

        lblColVar0.AutoSize = True
        lblColVar0.Text = DesName(ZCol)
        If (lblColVar0.Width + 2) > colheadmax Then colheadmax = lblColVar0.Width + 2
        lblColVar0.Top = SumboldH - 20

        lblColVar1.AutoSize = True
        lblColVar1.Text = ZusName(ZCol, 1)
        If lblColVar1.Width > colheadmax Then colheadmax = lblColVar1.Width
        lblColVar1.Visible = True
        lblColVar1.Top = SumboldH
        SumboldW = SumboldW + grdData.Columns(0).Width + 1
        SumboldH = SumboldH + 20
        If ZusZahl(ZCol) > 1 Then
            lblColVar2.AutoSize = True
            lblColVar2.Text = ZusName(ZCol, 2)
            If lblColVar2.Width > colheadmax Then colheadmax = lblColVar2.Width
            lblColVar2.Visible = True
            lblColVar2.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(1).Width
            SumboldH = SumboldH + 20
        End If

        If ZusZahl(ZCol) > 2 Then
            lblColVar3.AutoSize = True
            lblColVar3.Text = ZusName(ZCol, 3)
            If lblColVar3.Width > colheadmax Then colheadmax = lblColVar3.Width
            lblColVar3.Visible = True
            lblColVar3.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(2).Width
            SumboldH = SumboldH + 20
        End If

        If ZusZahl(ZCol) > 3 Then
            lblColVar4.AutoSize = True
            lblColVar4.Text = ZusName(ZCol, 4)
            If lblColVar4.Width > colheadmax Then colheadmax = lblColVar4.Width
            lblColVar4.Visible = True
            lblColVar4.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(3).Width
            SumboldH = SumboldH + 20
        End If

        If ZusZahl(ZCol) > 4 Then
            lblColVar5.AutoSize = True
            lblColVar5.Text = ZusName(ZCol, 5)
            If lblColVar5.Width > colheadmax Then colheadmax = lblColVar5.Width
            lblColVar5.Visible = True
            lblColVar5.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(4).Width
            SumboldH = SumboldH + 20
        End If

        If ZusZahl(ZCol) > 5 Then
            lblColVar6.AutoSize = True
            lblColVar6.Text = ZusName(ZCol, 6)
            If lblColVar6.Width > colheadmax Then colheadmax = lblColVar6.Width
            lblColVar6.Visible = True
            lblColVar6.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(5).Width
            SumboldH = SumboldH + 20
        End If


        If ZusZahl(ZCol) > 6 Then
            lblColVar7.AutoSize = True
            lblColVar7.Text = ZusName(ZCol, 7)
            If lblColVar7.Width > colheadmax Then colheadmax = lblColVar7.Width
            lblColVar7.Visible = True
            lblColVar7.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(6).Width
            SumboldH = SumboldH + 20
        End If

        If ZusZahl(ZCol) > 7 Then
            lblColVar8.AutoSize = True
            lblColVar8.Text = ZusName(ZCol, 8)
            If lblColVar8.Width > colheadmax Then colheadmax = lblColVar8.Width
            lblColVar8.Visible = True
            lblColVar8.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(7).Width
            SumboldH = SumboldH + 20
        End If

        If ZusZahl(ZCol) > 8 Then
            lblColVar9.AutoSize = True
            lblColVar9.Text = ZusName(ZCol, 9)
            If lblColVar9.Width > colheadmax Then colheadmax = lblColVar9.Width
            lblColVar9.Visible = True
            lblColVar9.Top = SumboldH
            SumboldW = SumboldW + grdData.Columns(8).Width
            SumboldH = SumboldH + 20
        End If
        ' Widens the form when the grid, its widest heading and a 30 pixel margin no longer fit to
        ' the left of the open side panel; the title labels follow the new width.
        If colheadmax > 400 Then colheadmax = 400
        If grdData.Left + grdData.Width + colheadmax + 30 > Me.Width - DesFlag * DesWidth Then
            Me.Width = grdData.Left + (ZusZahlM) * (grdData.Columns(0).Width + 1) + LMax + DesFlag * DesWidth + 30

            lblTitel1.Width = Me.Width - DesFlag * DesWidth - 40
            lblTitel2.Width = lblTitel1.Width
            lblTitel3.Width = lblTitel1.Width
            lblTitel4.Width = lblTitel1.Width
        End If

        lblColVar0.AutoSize = False
        lblColVar0.Width = colheadmax
        lblColVar0.Height = 20
        lblColVar1.AutoSize = False
        lblColVar1.Width = colheadmax
        lblColVar1.Height = 20

        If ZusZahl(ZCol) > 1 Then
            lblColVar2.AutoSize = False
            lblColVar2.Width = colheadmax
            lblColVar2.Height = 20
        End If

        If ZusZahl(ZCol) > 2 Then
            lblColVar3.AutoSize = False
            lblColVar3.Width = colheadmax
            lblColVar3.Height = 20
        End If

        If ZusZahl(ZCol) > 3 Then
            lblColVar4.AutoSize = False
            lblColVar4.Width = colheadmax
            lblColVar4.Height = 20
        End If

        If ZusZahl(ZCol) > 4 Then
            lblColVar5.AutoSize = False
            lblColVar5.Width = colheadmax
            lblColVar5.Height = 20
        End If

        If ZusZahl(ZCol) > 5 Then
            lblColVar6.AutoSize = False
            lblColVar6.Width = colheadmax
            lblColVar6.Height = 20
        End If

        If ZusZahl(ZCol) > 6 Then
            lblColVar7.AutoSize = False
            lblColVar7.Width = colheadmax
            lblColVar7.Height = 20
        End If


        If ZusZahl(ZCol) > 7 Then
            lblColVar8.AutoSize = False
            lblColVar8.Width = colheadmax
            lblColVar8.Height = 20
        End If

        If ZusZahl(ZCol) > 8 Then
            lblColVar9.AutoSize = False
            lblColVar9.Width = colheadmax
            lblColVar9.Height = 20
        End If


        ' Formulargröße verändern

        SumboldW = 2 * LMax + (ZusZahlM) * (grdData.Columns(0).Width + 1)
        ' The form width leaves room for LMax on both sides of ZusZahlM columns as wide as the
        ' first. If the two combo boxes plus 30 pixels need more, shift is the excess, and half of
        ' it moves the grid right. Example: LMax 100, ZusZahlM 4 and a column 101 wide give 604;
        ' combos of 200 + 200 + 30 = 430 give shift 0, so the width is 604 + 70 plus any open
        ' panels.
        shift = cboRow.Width + cboCol.Width + 30 - SumboldW
        If shift > 0 Then
            SumboldW = SumboldW + shift
        Else
            shift = 0
        End If
        Me.Width = SumboldW + 70 + NaviFlag * DesWidth + DesFlag * DesWidth

        ' The grid starts after the map panel, LMax and a 45 pixel margin; the row headings then
        ' end 1 pixel to the left of it.
        grdData.Left = (NaviFlag * DesWidth) + LMax + 45 + (shift \ 2)

        lblRowVar0.Left = grdData.Left - rowheadmax - 1
        lblRowVar1.Left = grdData.Left - rowheadmax - 1
        lblRowVar2.Left = grdData.Left - rowheadmax - 1
        lblRowVar3.Left = grdData.Left - rowheadmax - 1
        lblRowVar4.Left = grdData.Left - rowheadmax - 1
        lblRowVar5.Left = grdData.Left - rowheadmax - 1
        lblRowVar6.Left = grdData.Left - rowheadmax - 1
        lblRowVar7.Left = grdData.Left - rowheadmax - 1
        lblRowVar8.Left = grdData.Left - rowheadmax - 1
        lblRowVar9.Left = grdData.Left - rowheadmax - 1

        lblColVar0.Left = grdData.Left
        lblColVar1.Left = grdData.Left
        ' Each column heading starts where its column starts, so lblColVar k + 1 lies one column
        ' width to the right of lblColVar k.
        If ZusZahl(ZCol) > 1 Then lblColVar2.Left = lblColVar1.Left + grdData.Columns(0).Width
        If ZusZahl(ZCol) > 2 Then lblColVar3.Left = lblColVar2.Left + grdData.Columns(1).Width
        If ZusZahl(ZCol) > 3 Then lblColVar4.Left = lblColVar3.Left + grdData.Columns(2).Width
        If ZusZahl(ZCol) > 4 Then lblColVar5.Left = lblColVar4.Left + grdData.Columns(3).Width
        If ZusZahl(ZCol) > 5 Then lblColVar6.Left = lblColVar5.Left + grdData.Columns(4).Width
        If ZusZahl(ZCol) > 6 Then lblColVar7.Left = lblColVar6.Left + grdData.Columns(5).Width
        If ZusZahl(ZCol) > 7 Then lblColVar8.Left = lblColVar7.Left + grdData.Columns(6).Width
        If ZusZahl(ZCol) > 8 Then lblColVar9.Left = lblColVar8.Left + grdData.Columns(7).Width


        ' The plus and minus buttons sit 10 pixels below the grid, side by side around its centre.
        cmdPlus.Top = grdData.Top + grdData.Height + 10
        cmdMinus.Top = grdData.Top + grdData.Height + 10
        cmdMinus.Left = grdData.Left + (grdData.Width \ 2) + 5
        cmdPlus.Left = cmdMinus.Left - 35

        ' Designatoren anzeigen
        cmdDes.Top = grdData.Top + 10
        ' cmdDes marks the right edge of the main area and cmdNavi its left edge. The titles and
        ' txtSector span the space between them, and frmCIM_Paint frames that area.
        cmdDes.Left = Me.Width - DesFlag * DesWidth - 40

        ' Navigations-Button
        cmdNavi.Top = grdData.Top + 10
        cmdNavi.Left = 10 + (NaviFlag * DesWidth)

        ' Places the map buttons as a cross below the map, whose bottom is at 80 + DesZahl * cell
        ' size, with the three ratio labels 30 pixels apart beneath them. Here shift is reused as
        ' the same map cell size that frmCIM_Click computes.
        If NaviFlag = 1 Then
            shift = 200 \ DesZahl
            If shift > 10 Then shift = 10
            cmdNavGU.Left = 95
            cmdNavGU.Top = 80 + (DesZahl * shift) + 25
            cmdNavGR.Left = cmdNavGU.Left + 28
            cmdNavGR.Top = cmdNavGU.Top + 28
            cmdNavGL.Left = cmdNavGU.Left - 28
            cmdNavGL.Top = cmdNavGU.Top + 28
            cmdNavGD.Left = cmdNavGU.Left
            cmdNavGD.Top = cmdNavGU.Top + 56
            lblQuota1.Left = 25
            lblQuota1.Top = cmdNavGD.Top + 50
            lblQuota2.Left = lblQuota1.Left
            lblQuota2.Top = lblQuota1.Top + 30
            lblQuota3.Left = lblQuota1.Left
            lblQuota3.Top = lblQuota2.Top + 30
        End If

        ' Designatoren zuweisen
        lblTitel1.Left = cmdNavi.Left
        lblTitel2.Left = cmdNavi.Left
        lblTitel3.Left = cmdNavi.Left
        lblTitel4.Left = cmdNavi.Left
        lblTitel1.Width = cmdDes.Left - cmdNavi.Left
        lblTitel2.Width = cmdDes.Left - cmdNavi.Left
        lblTitel3.Width = cmdDes.Left - cmdNavi.Left
        lblTitel4.Width = cmdDes.Left - cmdNavi.Left

        cboRow.Left = 30 + (NaviFlag * DesWidth)
        cboCol.Left = cboRow.Left + cboRow.Width + 20
        lblCboRow.Left = cboRow.Left
        lblCboCol.Left = cboCol.Left
        cmdNavU.Left = cboRow.Left + (cboRow.Width \ 2) - 30
        cmdNavD.Left = cboRow.Left + (cboRow.Width \ 2) + 10
        cmdNavL.Left = cboCol.Left + (cboCol.Width \ 2) - 30
        cmdNavR.Left = cboCol.Left + (cboCol.Width \ 2) + 10

        txtSector.Left = 20 + (NaviFlag * DesWidth)
        lblSectorText.Left = 20 + (NaviFlag * DesWidth)
        txtSector.Width = cmdDes.Left - 20 - (NaviFlag * DesWidth) + (cmdDes.Width / 2)
        ' Places the text box below whichever is lower, the plus and minus buttons or cmdNavi; the
        ' form height then ends 45 pixels beneath it.
        lblSectorText.Top = System.Math.Max(cmdPlus.Top + 40, cmdNavi.Top + 75)
        txtSector.Top = lblSectorText.Top + 20
        txtSector.Height = 120
        Me.Height = txtSector.Top + txtSector.Height + 45

        ' Loads the stored text of the block now on show; the selection handlers put it back into
        ' Texte before the next switch.
        txtSector.Text = Texte(ZRow, ZCol)

        ' Column 0 of Texte holds one text per item, shown here for the row item and the column
        ' item in the right-hand panel.
        If DesFlag = 1 Then
            txtDesRow.Left = Me.Width - DesWidth
            txtDesRow.Width = DesWidth - 20
            txtDesRow.Top = 80
            txtDesRow.Height = ((Me.Height - txtDesRow.Top) \ 2) - 40

            lblDesRow.Left = txtDesRow.Left
            lblDesRow.Top = txtDesRow.Top - 20
            lblDesRow.Width = txtDesRow.Width

            txtDesCol.Left = Me.Width - DesWidth
            txtDesCol.Width = DesWidth - 20
            txtDesCol.Top = txtDesRow.Top + txtDesRow.Height + 40
            txtDesCol.Height = txtDesRow.Height

            lblDesCol.Left = txtDesCol.Left
            lblDesCol.Top = txtDesCol.Top - 20
            lblDesCol.Width = txtDesCol.Width

            txtDesRow.Text = Texte(ZRow, 0)
            lblDesRow.Text = DesName(ZRow)
            txtDesCol.Text = Texte(ZCol, 0)
            lblDesCol.Text = DesName(ZCol)
        End If

        lblTitel2.Text = DesName(ZRow)
        lblTitel4.Text = DesName(ZCol)

        ' Recentres the form relative to the main window's width, based on where the grid starts.
        ' Callers that must not move the window save and restore Me.Left around GenGrid.
        Me.Left = frmMain.Width \ 2 - grdData.Left - 40
        Me.Top = 10
        ' Clears the default selection highlight on the first cell.
        grdData.CurrentCell.Selected = False
    End Sub

    ''' <summary>
    ''' Runs whenever the column selection changes, whether by the user, an arrow button or a map
    ''' click.
    ''' </summary>
    Private Sub cboCol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCol.SelectedIndexChanged
        Dim t As String
        ' Index der Matrixspalte ist eins höher als der Eintrag in der Comboliste
        ZCol = cboCol.SelectedIndex + 1
        'check texte
        If (ZRowR > 0) And (ZColR > 0) Then
            t = txtSector.Text
            t = t.Replace(Chr(34), "'")
            Texte(ZRowR, ZColR) = t
            If t <> "" Then
                frmMain.mnuKommentareZeigen.Enabled = True
                EssayFlag = True
            End If
        End If
        ' Only after the store is the new block recorded as the owner of txtSector's text; GenGrid
        ' then loads that text.
        ZRowR = ZRow
        ZColR = ZCol

        GenGrid()
        ' With Diag = 0, a block whose row item equals its column item is locked: the text, the
        ' grid and plus/minus become read-only and the background turns gray. This check must
        ' follow GenGrid, which resets the background to black.
        If (ZRow = ZCol) And (Diag = 0) Then
            txtSector.ReadOnly = True
            grdData.ReadOnly = True
            cmdPlus.Enabled = False
            cmdMinus.Enabled = False
            grdData.DefaultCellStyle.BackColor = Color.Gray
        Else
            txtSector.ReadOnly = False
            grdData.ReadOnly = False
            cmdPlus.Enabled = True
            cmdMinus.Enabled = True
            grdData.DefaultCellStyle.BackColor = Color.Black
        End If
        ' Removes any text highlight the combo boxes may keep after a selection.
        cboRow.SelectionLength = 0
        cboCol.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Same sequence as cboCol_SelectedIndexChanged, driven by the row index. Both handlers must
    ''' store text the same way, because either one can fire first.
    ''' </summary>
    Private Sub cboRow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRow.SelectedIndexChanged
        Dim t As String
        ' Index der Matrixzeile ist eins höher als der Eintrag in der Comboliste
        ZRow = cboRow.SelectedIndex + 1
        'checking text
        If (ZRowR > 0) And (ZColR > 0) Then
            t = txtSector.Text
            t = t.Replace(Chr(34), "'")
            Texte(ZRowR, ZColR) = t
            If t <> "" Then
                frmMain.mnuKommentareZeigen.Enabled = True
                EssayFlag = True
            End If
        End If
        ZRowR = ZRow
        ZColR = ZCol

        GenGrid()
        If (ZRow = ZCol) And (Diag = 0) Then
            txtSector.ReadOnly = True
            grdData.ReadOnly = True
            cmdPlus.Enabled = False
            cmdMinus.Enabled = False
            grdData.DefaultCellStyle.BackColor = Color.Gray
        Else
            txtSector.ReadOnly = False
            grdData.ReadOnly = False
            cmdPlus.Enabled = True
            cmdMinus.Enabled = True
            grdData.DefaultCellStyle.BackColor = Color.Black
        End If
        cboRow.SelectionLength = 0
        cboCol.SelectionLength = 0
    End Sub

    Private Sub cmdPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlus.Click
        Dim valtext As Integer, t As String
        ' Saves the block text first, because GenGrid below reloads txtSector from Texte and
        ' unsaved typing would be lost.
        t = txtSector.Text
        t = t.Replace(Chr(34), "'")
        Texte(ZRowR, ZColR) = t
        If t <> "" Then
            frmMain.mnuKommentareZeigen.Enabled = True
            EssayFlag = True
        End If
        ' Number mode has no bound: Val reads the shown text, so " 2" becomes " 3" and an empty
        ' cell becomes " 1".
        If NumberFlag Then
            grdData.CurrentCell.Value = Str(Val(grdData.CurrentCell.Value) + 1)
        Else
            ' In sign mode, the number of signs is the magnitude and an OrangeRed or Red cell counts as
            ' negative. The value stays within -3..3. Example: "--" in OrangeRed is -2 and becomes
            ' "-". Setting Value raises CellValueChanged, which stores the result in CIM before
            ' GenGrid redraws.
            valtext = Len(grdData.CurrentCell.Value)
            If grdData.CurrentCell.Style.ForeColor = Color.OrangeRed Or grdData.CurrentCell.Style.ForeColor = Color.Red Then valtext = -valtext
            If (valtext < 3) Then valtext = valtext + 1
            If valtext < 0 Then grdData.CurrentCell.Value = StrDup(Math.Abs(valtext), "-")
            If valtext >= 0 Then grdData.CurrentCell.Value = StrDup(valtext, "+")
            If valtext = 0 Then grdData.CurrentCell.Style.ForeColor = Color.Black
            If valtext > 0 Then grdData.CurrentCell.Style.ForeColor = Color.LightGreen
        End If
        ' GenGrid rebuilds every cell from CIM and replaces the colours set above with LightGreen
        ' or OrangeRed.
        GenGrid()
        grdData.Focus()
    End Sub

    Private Sub cmdMinus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMinus.Click
        Dim valtext As Integer, t As String
        t = txtSector.Text
        t = t.Replace(Chr(34), "'")
        Texte(ZRowR, ZColR) = t
        If t <> "" Then
            frmMain.mnuKommentareZeigen.Enabled = True
            EssayFlag = True
        End If
        ' Number mode: " 0" becomes "-1", since Str puts a space where a non-negative value has no
        ' sign.
        If NumberFlag Then
            grdData.CurrentCell.Value = Str(Val(grdData.CurrentCell.Value) - 1)
        Else
            ' Mirrors cmdPlus_Click with a lower bound of -3. Example: "+" in LightGreen is 1 and
            ' becomes 0, an empty cell with black text, while "---" in OrangeRed stays at -3.
            valtext = Len(grdData.CurrentCell.Value)
            If grdData.CurrentCell.Style.ForeColor = Color.OrangeRed Or grdData.CurrentCell.Style.ForeColor = Color.Red Then valtext = -valtext
            If valtext > -3 Then valtext = valtext - 1
            If valtext < 0 Then grdData.CurrentCell.Value = StrDup(Math.Abs(valtext), "-")
            If valtext >= 0 Then grdData.CurrentCell.Value = StrDup(valtext, "+")
            If valtext = 0 Then grdData.CurrentCell.Style.ForeColor = Color.Black
            If valtext < 0 Then grdData.CurrentCell.Style.ForeColor = Color.OrangeRed
        End If
        GenGrid()
        grdData.Focus()
    End Sub

    ''' <summary>
    ''' Redraws through a Graphics from CreateGraphics after clearing the whole form to light gray.
    ''' It draws the heading connector lines, the overview map and its ratio legend when NaviFlag =
    ''' 1, and frames around the panels.
    ''' </summary>
    Private Sub frmCIM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim ypos As Integer, i As Integer
        Dim du As Integer, dl As Integer, dj As Integer
        Dim xstart As Integer, ystart As Integer, cfield As Integer
        Dim gesamt As Single
        Dim anfachs As Single, anfwge As Single, anfzwei As Single
        Dim nichtleer As Boolean
        Dim myPen As Pen = New Pen(Drawing.Color.Black)
        Dim g As Graphics = CreateGraphics()
        g.Clear(Color.LightGray)
        Dim formBrush As Brush
        'Randbegrenzung des dargestellten Spaltenarrays


        xstart = grdData.Left
        ' Draws a vertical line from the centre of each column except the last up to the bottom of
        ' its staircase heading; the last heading rests directly on the grid. Example with 3
        ' columns: column 1's line reaches Top - 41 and column 2's reaches Top - 21.
        For du = 1 To ZusZahl(ZCol) - 1
            ypos = xstart + (grdData.Columns(du - 1).Width \ 2)
            g.DrawLine(myPen, ypos, grdData.Top - 1, ypos, grdData.Top - (20 * (ZusZahl(ZCol) - du)) - 1)
            xstart = xstart + grdData.Columns(du - 1).Width
        Next du

        If NaviFlag = 1 Then
            'Zählung für Quota berechnet
            gesamt = DesZahl * (DesZahl - 1)
            If Diag <> 0 Then gesamt = gesamt + DesZahl

            anfachs = 0
            anfwge = 0
            anfzwei = 0

            ' Uses the same cell size and left edge as frmCIM_Click, moved one cell left and 1
            ' pixel right because cells are drawn at xstart + dj * cfield with dj starting at 1.
            ' Cell (du, dj) therefore sits (dj - 1) * cfield + 1 pixels from the map's left edge.
            cfield = 200 \ DesZahl
            If cfield > 10 Then cfield = 10
            'Randbegrenzung
            xstart = 110 - ((cfield * DesZahl) \ 2)
            If xstart < 20 Then xstart = 20
            xstart = xstart - cfield + 1
            ystart = 80

            For du = 1 To DesZahl
                For dj = 1 To DesZahl
                    ' Variable nichtleer wird auf falsch gesetzt, anschließende Schleife prüft, ob irgendeine Zelle
                    ' (hier IM-Matrix) nichtleer ist -> Ergebnis wird in Variable nichtleer zugewiesen. Bei Überprüfung des Spaltenarrays
                    ' auf nichtleer wird überprüft, ob zusätzlich eine Inhaltsangabe im Kommentarfeld steht.
                    nichtleer = False
                    For i = 1 To ZusZahl(du)
                        For dl = 1 To ZusZahl(dj)
                            If CIM(du, i, dj, dl) <> 0 Then
                                nichtleer = True
                            End If
                        Next dl
                    Next i

                    ' White means no non-zero entry and no text, LightBlue means exactly one of
                    ' the two, and MediumBlue means both.
                    formBrush = Brushes.White
                    If (Texte(du, dj) <> "") Or nichtleer Then formBrush = Brushes.LightBlue
                    If (Texte(du, dj) <> "") And (nichtleer = True) Then formBrush = Brushes.MediumBlue
                    g.FillRectangle(formBrush, xstart + (dj * cfield), ystart + (du * cfield), cfield - 1, cfield - 1)

                    ' für Quota-Berechnung
                    If (du <> dj) Or (Diag <> 0) Then
                        If ((nichtleer = False) And (Texte(du, dj) = "")) Then anfachs = anfachs + 1
                        If (nichtleer Or (Texte(du, dj) <> "")) Then anfwge = anfwge + 1
                        If ((nichtleer = True) And (Texte(du, dj) <> "")) Then anfzwei = anfzwei + 1
                    End If
                Next dj
            Next du

            '  Bei Diagonalausschluss werden die Diagonalzellen schwarz eingefärbt.
            If Diag = 0 Then
                ' Locked diagonal blocks are painted black over their fill colour.
                formBrush = Brushes.Black
                For du = 1 To DesZahl
                    g.FillRectangle(formBrush, xstart + (du * cfield), ystart + (du * cfield), cfield - 1, cfield - 1)
                Next du
            End If
            'aktuelle Zelle (Zeile und Spalte) wird rot hervorgehoben
            formBrush = Brushes.IndianRed
            ' The current block is painted last, so it shows in IndianRed even on a black diagonal
            ' cell.
            du = ZRow
            dl = ZCol
            g.FillRectangle(formBrush, xstart + (dl * cfield), ystart + (du * cfield), cfield - 1, cfield - 1)

            ' Grid lines use the unshifted left edge and start one cell below y = 80, giving
            ' DesZahl + 1 lines in each direction around the cells.
            xstart = 110 - ((cfield * DesZahl) \ 2)
            If xstart < 20 Then xstart = 20

            ystart = ystart + cfield
            For i = 0 To DesZahl
                g.DrawLine(myPen, xstart + (i * cfield), ystart, xstart + (i * cfield), ystart + (DesZahl * cfield))
                g.DrawLine(myPen, xstart, ystart + (i * cfield), xstart + (DesZahl * cfield), ystart + (i * cfield))
            Next i

            'Rahmen um matrixfeld
            g.DrawRectangle(myPen, xstart - 3, ystart - 3, cfield * DesZahl + 6, cfield * DesZahl + 6)

            ' The legend squares beside the three ratio labels use the same three fill colours as
            ' the map.
            formBrush = Brushes.White
            g.FillRectangle(formBrush, 13, lblQuota1.Top + 2, 10, 10)
            g.DrawRectangle(myPen, 12, lblQuota1.Top + 2, 10, 10)
            formBrush = Brushes.LightBlue
            g.FillRectangle(formBrush, 13, lblQuota2.Top + 2, 10, 10)
            g.DrawRectangle(myPen, 12, lblQuota2.Top + 2, 10, 10)
            formBrush = Brushes.MediumBlue
            g.FillRectangle(formBrush, 13, lblQuota3.Top + 2, 10, 10)
            g.DrawRectangle(myPen, 12, lblQuota3.Top + 2, 10, 10)

            ' The "%" format multiplies by 100, and the three ratios add up to 1. Example: 12
            ' blocks with 6 empty, 4 holding one kind and 2 holding both give anfwge = 6 and
            ' anfzwei = 2, shown as 50.0%, 33.3% and 16.7%.
            lblQuota1.Text = Format(anfachs / gesamt, "#00.0%") & X_Quota1
            lblQuota2.Text = Format((anfwge - anfzwei) / gesamt, "#00.0%") & X_Quota2
            lblQuota3.Text = Format(anfzwei / gesamt, "#00.0%") & X_Quota3
        End If
        ' Frames the main area from cmdNavi to cmdDes, plus each side panel while it is open.
        g.DrawRectangle(myPen, (cmdNavi.Left - 5), 3, (cmdDes.Left - (cmdNavi.Left)) + (cmdDes.Width) + 10, (txtSector.Top + txtSector.Height) + 2)
        If NaviFlag = 1 Then
            g.DrawRectangle(myPen, 3, 3, cmdNavi.Left - 3 - 10, txtSector.Top + txtSector.Height + 2)
        End If
        If DesFlag = 1 Then
            g.DrawRectangle(myPen, cmdDes.Left + cmdDes.Width + 9, 3, txtDesCol.Left + txtDesCol.Width - (cmdDes.Left + cmdDes.Width) - 3 - 1, txtSector.Top + txtSector.Height + 2)
        End If
        myPen.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Steps the block column left, stopping at 1. At the edge the combo index does not change, so
    ''' no selection event and no redraw follow; otherwise setting cboCol.SelectedIndex runs the
    ''' usual store, GenGrid and lock path.
    ''' </summary>
    Private Sub cmdNavL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavL.Click
        If ZCol > 1 Then
            ZCol = ZCol - 1
        End If
        If (ZRow = ZCol) And (Diag = 0) Then
            txtSector.ReadOnly = True
            grdData.ReadOnly = True
            cmdPlus.Enabled = False
            cmdMinus.Enabled = False
            grdData.DefaultCellStyle.BackColor = Color.Gray
        Else
            txtSector.ReadOnly = False
            grdData.ReadOnly = False
            cmdPlus.Enabled = True
            cmdMinus.Enabled = True
            grdData.DefaultCellStyle.BackColor = Color.Black
        End If
        cboCol.SelectedIndex = ZCol - 1
        cboCol.Update()
        cboRow.SelectionLength = 0
        cboCol.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Steps the block column right, stopping at DesZahl, then selects through cboCol like
    ''' cmdNavL_Click.
    ''' </summary>
    Private Sub cmdNavR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavR.Click
        If ZCol < DesZahl Then
            ZCol = ZCol + 1
        End If
        If (ZRow = ZCol) And (Diag = 0) Then
            txtSector.ReadOnly = True
            grdData.ReadOnly = True
            cmdPlus.Enabled = False
            cmdMinus.Enabled = False
            grdData.DefaultCellStyle.BackColor = Color.Gray
        Else
            txtSector.ReadOnly = False
            grdData.ReadOnly = False
            cmdPlus.Enabled = True
            cmdMinus.Enabled = True
            grdData.DefaultCellStyle.BackColor = Color.Black
        End If
        cboCol.SelectedIndex = ZCol - 1
        cboCol.Update()
        cboRow.SelectionLength = 0
        cboCol.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Steps the block row up, stopping at 1, then selects through cboRow.
    ''' </summary>
    Private Sub cmdNavU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavU.Click
        If ZRow > 1 Then
            ZRow = ZRow - 1
        End If
        If (ZRow = ZCol) And (Diag = 0) Then
            txtSector.ReadOnly = True
            grdData.ReadOnly = True
            cmdPlus.Enabled = False
            cmdMinus.Enabled = False
            grdData.DefaultCellStyle.BackColor = Color.Gray
        Else
            txtSector.ReadOnly = False
            grdData.ReadOnly = False
            cmdPlus.Enabled = True
            cmdMinus.Enabled = True
            grdData.DefaultCellStyle.BackColor = Color.Black
        End If
        cboRow.SelectedIndex = ZRow - 1
        cboRow.Update()
        cboRow.SelectionLength = 0
        cboCol.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Steps the block row down, stopping at DesZahl, then selects through cboRow.
    ''' </summary>
    Private Sub cmdNavD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavD.Click
        If ZRow < DesZahl Then
            ZRow = ZRow + 1
        End If
        If (ZRow = ZCol) And (Diag = 0) Then
            txtSector.ReadOnly = True
            grdData.ReadOnly = True
            cmdPlus.Enabled = False
            cmdMinus.Enabled = False
            grdData.DefaultCellStyle.BackColor = Color.Gray
        Else
            txtSector.ReadOnly = False
            grdData.ReadOnly = False
            cmdPlus.Enabled = True
            cmdMinus.Enabled = True
            grdData.DefaultCellStyle.BackColor = Color.Black
        End If
        cboRow.SelectedIndex = ZRow - 1
        cboRow.Update()
        cboRow.SelectionLength = 0
        cboCol.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Marks the matrix as modified on every value change and writes the current cell back into
    ''' CIM. The row and column indexes come from the current cell rather than the event arguments.
    ''' </summary>
    Private Sub grdData_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdData.CellValueChanged
        Dim helpstr As String, x As Boolean, i As Integer, slmax As Integer, row As Integer, col As Integer

        CimMod = True
        If (NumberFlag = False) And (Me.Visible) Then
            ' Normalises sign text: only a run of one repeated sign survives, checked over the
            ' first three characters and cut to three, and anything else becomes empty. Examples:
            ' "++++" becomes "+++" in Green, while "-+" and "7" become "". Runs of minus signs
            ' turn Red, which the store below reads as negative.
            helpstr = grdData.CurrentCell.Value

            slmax = Len(helpstr)
            If slmax > 3 Then slmax = 3

            If Mid(helpstr, 1, 1) <> "+" And Mid(helpstr, 1, 1) <> "-" Then
                helpstr = ""
            End If

            grdData.CurrentCell.Style.ForeColor = Color.Black
            If Mid(helpstr, 1, 1) = "+" Then
                x = True
                For i = 1 To slmax
                    If Mid(helpstr, i, 1) <> "+" Then x = False
                Next i
                If x Then
                    grdData.CurrentCell.Style.ForeColor = Color.Green
                Else
                    helpstr = ""
                End If
            End If

            If Mid(helpstr, 1, 1) = "-" Then
                x = True
                For i = 1 To slmax
                    If Mid(helpstr, i, 1) <> "-" Then x = False
                Next i
                If x Then
                    grdData.CurrentCell.Style.ForeColor = Color.Red
                Else
                    helpstr = ""
                End If
            End If

            If Len(helpstr) > 3 Then helpstr = Mid(helpstr, 1, 3)

            grdData.CurrentCell.Value = helpstr
        End If

        ' The write is skipped while the grid is hidden, as during GenGrid's fill loop or while
        ' the form is not shown. The 0-based cell indexes are shifted to the 1-based state indexes
        ' that CIM uses.
        If grdData.Visible Then
            row = grdData.CurrentCell.RowIndex + 1
            col = grdData.CurrentCell.ColumnIndex + 1
            ' Number mode stores Val of the text, so text that does not start with a number stores
            ' 0. Sign mode stores the count of signs, negated only when the colour is Red; "--" in
            ' Red stores -2.
            If NumberFlag Then
                CIM(ZRow, row, ZCol, col) = Val(grdData.CurrentCell.Value)
            Else
                CIM(ZRow, row, ZCol, col) = Len(grdData.CurrentCell.Value)
                If grdData.CurrentCell.Style.ForeColor = Color.Red Then CIM(ZRow, row, ZCol, col) = -CIM(ZRow, row, ZCol, col)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the right-hand panel and resizes the form by DesWidth. The text is stored before
    ''' GenGrid reloads txtSector, and the gray background of a locked diagonal block is restored
    ''' after GenGrid resets it.
    ''' </summary>
    Private Sub cmdDes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDes.Click
        If DesFlag = 0 Then
            DesFlag = 1
            Me.Width = Me.Width + DesWidth
            cmdDes.Text = "<"
            txtDesRow.Visible = True
            lblDesRow.Visible = True
            txtDesCol.Visible = True
            lblDesCol.Visible = True
        Else
            DesFlag = 0
            Me.Width = Me.Width - DesWidth
            cmdDes.Text = ">"
            txtDesRow.Visible = False
            txtDesCol.Visible = False
            lblDesRow.Visible = False
            lblDesCol.Visible = False
        End If
        CheckText()
        GenGrid()
        If (ZRow = ZCol) And (Diag = 0) Then
            grdData.DefaultCellStyle.BackColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the left-hand map panel with its buttons and ratio labels; frmCIM_Paint
    ''' draws the map only while NaviFlag = 1.
    ''' </summary>
    Private Sub cmdNavi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavi.Click
        If NaviFlag = 0 Then
            NaviFlag = 1
            Me.Width = Me.Width + DesWidth
            cmdNavi.Text = ">"
            cmdNavGU.Visible = True
            cmdNavGL.Visible = True
            cmdNavGR.Visible = True
            cmdNavGD.Visible = True
            lblQuota1.Visible = True
            lblQuota2.Visible = True
            lblQuota3.Visible = True
        Else
            NaviFlag = 0
            Me.Width = Me.Width - DesWidth
            cmdNavi.Text = "<"
            cmdNavGU.Visible = False
            cmdNavGL.Visible = False
            cmdNavGR.Visible = False
            cmdNavGD.Visible = False
            lblQuota1.Visible = False
            lblQuota2.Visible = False
            lblQuota3.Visible = False
        End If
        CheckText()
        GenGrid()
        If (ZRow = ZCol) And (Diag = 0) Then
            grdData.DefaultCellStyle.BackColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' The map panel's arrow buttons reuse the plain arrow handlers but keep Me.Left, which GenGrid
    ''' would otherwise recentre.
    ''' </summary>
    Private Sub cmdNavGU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavGU.Click
        Dim xcentre As Integer

        xcentre = Me.Left
        cmdNavU_Click(sender, e)
        Me.Left = xcentre
    End Sub

    ''' <summary>
    ''' Steps down like cmdNavD_Click while keeping the window's position.
    ''' </summary>
    Private Sub cmdNavGD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavGD.Click
        Dim xcentre As Integer

        xcentre = Me.Left
        cmdNavD_Click(sender, e)
        Me.Left = xcentre
    End Sub

    ''' <summary>
    ''' Steps left like cmdNavL_Click while keeping the window's position.
    ''' </summary>
    Private Sub cmdNavGL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavGL.Click
        Dim xcentre As Integer

        xcentre = Me.Left
        cmdNavL_Click(sender, e)
        Me.Left = xcentre
    End Sub

    ''' <summary>
    ''' Steps right like cmdNavR_Click while keeping the window's position.
    ''' </summary>
    Private Sub cmdNavGR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNavGR.Click
        Dim xcentre As Integer

        xcentre = Me.Left
        cmdNavR_Click(sender, e)
        Me.Left = xcentre
    End Sub

    ''' <summary>
    ''' Makes the form an MDI child of the main window's default instance and shows that window, so
    ''' the editor opens inside it.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' MDI-Container zuweisen
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    ''' <summary>
    ''' While the mouse button is held on a heading, txtLong is laid over it with the same position,
    ''' width and text; the matching MouseUp handler hides it again. Each row and column heading
    ''' label has this same pair of handlers.
    ''' </summary>
    Private Sub lblRowVar0_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar0.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar0.Width
        txtLong.Top = lblRowVar0.Top
        txtLong.Left = lblRowVar0.Left
        txtLong.Text = lblRowVar0.Text
    End Sub

    Private Sub lblRowVar1_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar1.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar1.Width
        txtLong.Top = lblRowVar1.Top
        txtLong.Left = lblRowVar1.Left
        txtLong.Text = lblRowVar1.Text
    End Sub

    Private Sub lblRowVar2_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar2.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar2.Width
        txtLong.Top = lblRowVar2.Top
        txtLong.Left = lblRowVar2.Left
        txtLong.Text = lblRowVar2.Text
    End Sub

    Private Sub lblRowVar3_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar3.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar3.Width
        txtLong.Top = lblRowVar3.Top
        txtLong.Left = lblRowVar3.Left
        txtLong.Text = lblRowVar3.Text
    End Sub

    Private Sub lblRowVar4_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar4.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar4.Width
        txtLong.Top = lblRowVar4.Top
        txtLong.Left = lblRowVar4.Left
        txtLong.Text = lblRowVar4.Text
    End Sub

    Private Sub lblRowVar5_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar5.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar5.Width
        txtLong.Top = lblRowVar5.Top
        txtLong.Left = lblRowVar5.Left
        txtLong.Text = lblRowVar5.Text
    End Sub

    Private Sub lblRowVar6_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar6.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar6.Width
        txtLong.Top = lblRowVar6.Top
        txtLong.Left = lblRowVar6.Left
        txtLong.Text = lblRowVar6.Text
    End Sub

    Private Sub lblRowVar7_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar7.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar7.Width
        txtLong.Top = lblRowVar7.Top
        txtLong.Left = lblRowVar7.Left
        txtLong.Text = lblRowVar7.Text
    End Sub

    Private Sub lblRowVar8_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar8.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar8.Width
        txtLong.Top = lblRowVar8.Top
        txtLong.Left = lblRowVar8.Left
        txtLong.Text = lblRowVar8.Text
    End Sub

    Private Sub lblRowVar9_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRowVar9.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblRowVar9.Width
        txtLong.Top = lblRowVar9.Top
        txtLong.Left = lblRowVar9.Left
        txtLong.Text = lblRowVar9.Text
    End Sub

    ''' <summary>
    ''' Hides txtLong as soon as the button is released over the heading.
    ''' </summary>
    Private Sub lblRowVar0_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar0.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar1_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar1.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar2_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar2.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar3_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar3.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar4_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar4.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar5_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar5.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar6_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar6.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar7_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar7.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar8_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar8.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblRowVar9_MouseUp(sender As Object, e As MouseEventArgs) Handles lblRowVar9.MouseUp
        txtLong.Visible = False
    End Sub

    ''' <summary>
    ''' Column headings use the same txtLong overlay as the row headings.
    ''' </summary>
    Private Sub lblColVar0_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar0.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar0.Width
        txtLong.Top = lblColVar0.Top
        txtLong.Left = lblColVar0.Left
        txtLong.Text = lblColVar0.Text
    End Sub

    Private Sub lblColVar1_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar1.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar1.Width
        txtLong.Top = lblColVar1.Top
        txtLong.Left = lblColVar1.Left
        txtLong.Text = lblColVar1.Text
    End Sub

    Private Sub lblColVar2_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar2.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar2.Width
        txtLong.Top = lblColVar2.Top
        txtLong.Left = lblColVar2.Left
        txtLong.Text = lblColVar2.Text
    End Sub

    Private Sub lblColVar3_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar3.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar3.Width
        txtLong.Top = lblColVar3.Top
        txtLong.Left = lblColVar3.Left
        txtLong.Text = lblColVar3.Text
    End Sub

    Private Sub lblColVar4_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar4.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar4.Width
        txtLong.Top = lblColVar4.Top
        txtLong.Left = lblColVar4.Left
        txtLong.Text = lblColVar4.Text
    End Sub

    Private Sub lblColVar5_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar5.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar5.Width
        txtLong.Top = lblColVar5.Top
        txtLong.Left = lblColVar5.Left
        txtLong.Text = lblColVar5.Text
    End Sub

    Private Sub lblColVar6_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar6.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar6.Width
        txtLong.Top = lblColVar6.Top
        txtLong.Left = lblColVar6.Left
        txtLong.Text = lblColVar6.Text
    End Sub

    Private Sub lblColVar7_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar7.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar7.Width
        txtLong.Top = lblColVar7.Top
        txtLong.Left = lblColVar7.Left
        txtLong.Text = lblColVar7.Text
    End Sub

    Private Sub lblColVar8_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar8.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar8.Width
        txtLong.Top = lblColVar8.Top
        txtLong.Left = lblColVar8.Left
        txtLong.Text = lblColVar8.Text
    End Sub

    Private Sub lblColVar9_MouseDown(sender As Object, e As MouseEventArgs) Handles lblColVar9.MouseDown
        txtLong.Visible = True
        txtLong.Width = lblColVar9.Width
        txtLong.Top = lblColVar9.Top
        txtLong.Left = lblColVar9.Left
        txtLong.Text = lblColVar9.Text
    End Sub

    Private Sub lblColVar0_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar0.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar1_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar1.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar2_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar2.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar3_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar3.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar4_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar4.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar5_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar5.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar6_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar6.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar7_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar7.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar8_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar8.MouseUp
        txtLong.Visible = False
    End Sub

    Private Sub lblColVar9_MouseUp(sender As Object, e As MouseEventArgs) Handles lblColVar9.MouseUp
        txtLong.Visible = False
    End Sub

    ''' <summary>
    ''' Stores txtSector into Texte(ZRow, ZCol), replacing double quotes with single quotes, and
    ''' enables the comments menu and EssayFlag for non-empty text. It is called before a panel
    ''' toggle and on closing, where no selection handler runs, and unlike those handlers it indexes
    ''' by ZRow and ZCol rather than ZRowR and ZColR.
    ''' </summary>
    Private Sub CheckText()
        Dim t As String
        t = txtSector.Text
        t = t.Replace(Chr(34), "'")
        Texte(ZRow, ZCol) = t
        If t <> "" Then
            frmMain.mnuKommentareZeigen.Enabled = True
            EssayFlag = True
        End If
    End Sub

End Class
