''' <summary>
''' Lets the user edit a cross-impact matrix in the grid grdEdit as an MDI child of frmMain, while
''' the main form's menus and toolbar buttons stay disabled from Load until the close goes through.
''' Cells hold either numbers (NumberFlag) or up to three "+" or "-" signs, coloured green or red;
''' the step buttons and grdEdit_CellValueChanged keep that format and set FlagMod. cmdEnde writes
''' the grid back into CIM, finds CIMax, enables the analysis menus, clears CimOpen and closes.
''' FormClosing cancels the close and shows frmJaNein while CimOpen and FlagMod are both set. Right
''' clicks and double clicks map the current cell to block and entry indices and open frmTexte,
''' frmGrafik or frmPathways.
''' </summary>
Friend Class frmEdit
    Inherits System.Windows.Forms.Form
    Dim DruckseitenSettings As New System.Drawing.Printing.PageSettings()
    ''' <summary>
    ''' Set by the step buttons, cell edits and caption changes, and reset in Load; FormClosing
    ''' checks it together with CimOpen to decide whether to cancel the close.
    ''' </summary>
    Private FlagMod As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.MdiParent = frmMain
        ' The form is made a child of frmMain, and frmMain is shown so the child has a visible
        ' container.
        frmMain.Show()

    End Sub

    ''' <summary>
    ''' Runs on every activation, so size and layout are recomputed each time the form regains
    ''' focus: start from frmMain's size, shrink the grid to its content, keep a 400 px minimum
    ''' width, centre the form, then line up the buttons.
    ''' </summary>
    Private Sub frmEdit_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As Integer
        Dim Flag As Boolean, Wert As Integer
        grdEdit.Visible = True

        ' The grid gets 50 px less width and 120 px less height than the form, leaving room for
        ' the border and the button strip.
        Me.Width = 0.9 * frmMain.Width
        Me.Height = 0.85 * frmMain.Height

        grdEdit.Width = Me.Width - 50
        grdEdit.Height = Me.Height - 120

        ' Content height is 3 plus the sum of row heights; with 10 rows of 22 px that is 223, so a
        ' 500 px grid shrinks to 223 and the form to 343, and Flag becomes False.
        Wert = 3
        Flag = True
        For i = 0 To grdEdit.RowCount - 1
            Wert = Wert + grdEdit.Rows(i).Height
        Next
        If grdEdit.Height > Wert Then
            grdEdit.Height = Wert
            Me.Height = Wert + 120
            Flag = False
        End If

        ' Flag is still True only when the rows did not all fit, and then 25 px instead of 3 is
        ' added to the summed column widths.
        If Flag = True Then
            Wert = 25
        Else
            Wert = 3
        End If
        For i = 0 To grdEdit.ColumnCount - 1
            Wert = Wert + grdEdit.Columns(i).Width
        Next
        If grdEdit.Width > Wert Then
            grdEdit.Width = Wert
            Me.Width = Wert + 50
        End If

        ' With the minimum width of 400, cmdAuf sits at 37 and cmdDruck at 272, so the whole
        ' button row stays inside the form.
        If Me.Width < 400 Then
            Me.Width = 400
        End If

        ' Centres the form inside frmMain, with 35 px and 10 px of extra upward and leftward
        ' shift.
        Me.Top = frmMain.Height / 2 - Me.Height / 2 - 35
        Me.Left = frmMain.Width / 2 - Me.Width / 2 - 10

        ' All four buttons sit 35 px below the grid bottom; horizontally they start 163 px left of
        ' the form centre, with gaps of 45, 65 and 125 px.
        cmdAuf.Top = grdEdit.Height + 35
        cmdAb.Top = grdEdit.Height + 35
        cmdEnde.Top = grdEdit.Height + 35
        cmdDruck.Top = grdEdit.Height + 35
        cmdAuf.Left = Me.Width / 2 - 163
        cmdAb.Left = cmdAuf.Left + 45
        cmdEnde.Left = cmdAb.Left + 65
        cmdDruck.Left = cmdEnde.Left + 125


    End Sub

    ''' <summary>
    ''' If a matrix is open and has unsaved changes, the close is cancelled and frmJaNein is shown
    ''' with JaNein = 4; otherwise the main-form controls disabled in Load are re-enabled.
    ''' </summary>
    Private Sub frmEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CimOpen And FlagMod Then
            e.Cancel = True
            JaNein = 4
            frmJaNein.Show()
        End If

        ' Re-enables exactly the menus and toolbar buttons that Load disabled, and only when the
        ' close is not cancelled.
        If e.Cancel = False Then
            frmMain.mnuDatei.Enabled = True
            frmMain.mnuBearbeiten.Enabled = True
            frmMain.mnuAuswertung.Enabled = True
            frmMain.mnuBooks.Enabled = True
            frmMain.mnuPresentation.Enabled = True
            frmMain.mnuOptionen.Enabled = True
            frmMain.ToolStripButton1.Enabled = True
            frmMain.ToolStripButton2.Enabled = True
            frmMain.ToolStripButton3.Enabled = True
            frmMain.ToolStripButton4.Enabled = True
            frmMain.ToolStripButton5.Enabled = True
            frmMain.ToolStripButton6.Enabled = True
            frmMain.ToolStripButton8.Enabled = True
            frmMain.ToolStripButton9.Enabled = True
            frmMain.ToolStripButton10.Enabled = True
        End If

        ' frmPathways is closed even when the close of this form was cancelled.
        frmPathways.Close()

    End Sub

    ''' <summary>
    ''' Sets captions, resets the modification state and disables the main form's menus and toolbar
    ''' buttons while editing is under way.
    ''' </summary>
    Private Sub frmEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me
            .Text = " Cross-Impact-Matrix"
            .cmdDruck.Text = X_Edit_cmdDruck
            .cmdEnde.Text = X_Edit_cmdEnde
        End With
        ' The flag is cleared after the caption assignment, because setting Text raises
        ' frmEdit_TextChanged, which would otherwise mark the form as modified at once.
        FlagMod = False

        ' CimMod starts from ModSave here; grdEdit_CellValueChanged sets it True on any later cell
        ' change.
        CimMod = ModSave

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

#Region "Formularbuttons"
    Private Sub cmdDruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDruck.Click
        Try
            Dim Ergebnis As DialogResult
            Dim DruckDialog As New PrintDialog
            ' Pages print in landscape.
            DruckDokument.DefaultPageSettings.Landscape = True
            ' Removing the handler before adding it keeps DruckGrafik attached once, however often
            ' the button is clicked; RemoveHandler on a handler that is not attached does nothing.
            RemoveHandler DruckDokument.PrintPage, AddressOf DruckGrafik
            AddHandler DruckDokument.PrintPage, AddressOf DruckGrafik

            'Drucker und Seiteneinstellungs-Dlg als Dialog anzeigen
            Ergebnis = DruckDialog.ShowDialog

            'Drucken
            If Ergebnis = Windows.Forms.DialogResult.OK Then
                ' The printer chosen in the dialog is copied to DruckDokument before printing; on
                ' Cancel nothing is printed.
                DruckDokument.PrinterSettings = DruckDialog.PrinterSettings
                DruckDokument.Print()
            End If
        Catch ex As Exception
            MessageBox.Show("Printer Error", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Hides the grid, copies its cells into CIM according to the design type, finds CIMax, enables
    ''' the analysis menus and closes the form.
    ''' </summary>
    Private Sub cmdEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnde.Click
        Dim FaktS As Integer 'Faktor Spalte xyz der Matrix entsprechend Zeilen Faktor
        Dim fz As Integer
        Dim i As Integer, j As Integer
        Dim k As Integer, l As Integer

        With grdEdit
            .Visible = False
            ' In OptDesTyp1 the grid has two header rows, then per block one header row and row
            ' column followed by ZusZahl(i) entry rows and columns. With ZusZahl = (2,3), block 1
            ' entries are rows 3-4 and columns 1-2, block 2 entries rows 6-8 and columns 4-6;
            ' FaktS and fz step over the header positions.
            If (OptDesTyp1) Then
                FaktS = 1

                'Convert table to matrix 
                For i = 1 To DesZahl
                    FaktS = FaktS + 1
                    For j = 1 To ZusZahl(i)
                        FaktS = FaktS + 1
                        fz = -1
                        For k = 1 To DesZahl
                            fz = fz + 1
                            For l = 1 To ZusZahl(k)
                                fz = fz + 1

                                ' Cells where the row block equals the column block are read only
                                ' when Diag = 1; otherwise those CIM entries keep whatever they
                                ' already held.
                                If ((i <> k) Or (Diag = 1)) Then
                                    ' In symbol mode the value is the number of characters,
                                    ' negated when the cell is red: "--" in red gives -2, "+++"
                                    ' gives 3.
                                    If (NumberFlag) Then
                                        CIM(i, j, k, l) = Val(grdEdit(fz, FaktS).Value)
                                    Else
                                        CIM(i, j, k, l) = Len(grdEdit(fz, FaktS).Value)
                                        If (grdEdit(fz, FaktS).Style.ForeColor = Color.Red) Then CIM(i, j, k, l) = (0 - CIM(i, j, k, l))
                                    End If
                                End If
                            Next
                        Next
                    Next
                Next
            Else
                ' For the other design types the grid is square with one row and column per block;
                ' block i is row i and block k is column k, with row 0 and column 0 left to
                ' labels.
                FaktS = 0
                For i = 1 To DesZahl
                    FaktS = FaktS + 1
                    fz = 0
                    For k = 1 To DesZahl
                        fz = fz + 1

                        If ((i <> k) Or (Diag = 1)) Then
                            ' OptDesTyp2 and OptDesTyp3 store the cell at sub-entry (2,2),
                            ' OptDesTyp4 at (3,3); the other sub-entries are then derived from
                            ' that one value.
                            If (OptDesTyp2 Or OptDesTyp3) Then
                                If (NumberFlag) Then
                                    CIM(i, 2, k, 2) = Val(grdEdit(fz, FaktS).Value)
                                Else
                                    CIM(i, 2, k, 2) = Len(grdEdit(fz, FaktS).Value)
                                    If (grdEdit(fz, FaktS).Style.ForeColor = Color.Red) Then CIM(i, 2, k, 2) = (0 - CIM(i, 2, k, 2))
                                End If
                            End If

                            If (OptDesTyp4) Then
                                If (NumberFlag) Then
                                    CIM(i, 3, k, 3) = Val(grdEdit(fz, FaktS).Value)
                                Else
                                    CIM(i, 3, k, 3) = Len(grdEdit(fz, FaktS).Value)
                                    If (grdEdit(fz, FaktS).Style.ForeColor = Color.Red) Then CIM(i, 3, k, 3) = (0 - CIM(i, 3, k, 3))
                                End If
                            End If

                            ' For a cell value of 2, OptDesTyp2 gives (2,2)=2, (2,1)=-2 and zero
                            ' at (1,1) and (1,2).
                            If (OptDesTyp2) Then  'shift translation into symmetry matrix
                                CIM(i, 2, k, 1) = (0 - CIM(i, 2, k, 2))
                                CIM(i, 1, k, 1) = 0
                                CIM(i, 1, k, 2) = 0
                            End If

                            ' For a cell value of 2, OptDesTyp3 gives (2,2)=2, (1,1)=2, (2,1)=-2
                            ' and (1,2)=-2.
                            If (OptDesTyp3) Then
                                CIM(i, 2, k, 1) = (0 - CIM(i, 2, k, 2))
                                CIM(i, 1, k, 2) = (0 - CIM(i, 2, k, 2))
                                CIM(i, 1, k, 1) = CIM(i, 2, k, 2)
                            End If

                            ' For a cell value of 2, OptDesTyp4 gives (3,3)=2, (1,1)=2, (1,3)=-2
                            ' and (3,1)=-2, and zero at (1,2), (2,1), (2,2), (2,3) and (3,2).
                            If (OptDesTyp4) Then      'shift translation into symmetry matrix
                                CIM(i, 1, k, 1) = CIM(i, 3, k, 3)
                                CIM(i, 1, k, 2) = 0
                                CIM(i, 1, k, 3) = (0 - CIM(i, 3, k, 3))
                                CIM(i, 2, k, 1) = 0
                                CIM(i, 2, k, 2) = 0
                                CIM(i, 2, k, 3) = 0
                                CIM(i, 3, k, 1) = (0 - CIM(i, 3, k, 3))
                                CIM(i, 3, k, 2) = 0
                            End If
                        End If
                    Next
                Next
            End If
        End With

        '___ Maximalen Wert bestimmen:
        CIMax = 0
        ' Scans every entry up to ZusZahl, including ones not written above; because CIMax starts
        ' at 0, a matrix with no positive entry leaves it at 0.
        For i = 1 To DesZahl
            For j = 1 To ZusZahl(i)
                For k = 1 To DesZahl
                    For l = 1 To ZusZahl(k)
                        If CIM(i, j, k, l) > CIMax Then CIMax = CIM(i, j, k, l)
                    Next
                Next
            Next
        Next

        ' Marks the matrix as available and enables the analysis menus, except mnuCiEnsMit and
        ' mnuCIEnsDis, which are disabled.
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
        frmMain.mnuPresentation.Enabled = True
        ' Clearing CimOpen before Close keeps FormClosing from cancelling and asking to save.
        CimOpen = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Steps the current cell down by one; read-only cells are ignored.
    ''' </summary>
    Private Sub cmdAb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAb.Click
        Dim n As Integer
        If grdEdit.CurrentCell.ReadOnly Then Exit Sub

        ' Numeric mode uses Val, so an empty or non-numeric cell becomes -1.
        If NumberFlag Then
            grdEdit.CurrentCell.Value = Str(Val(grdEdit.CurrentCell.Value) - 1)
        Else
            ' Symbol mode turns the cell into a signed count and lowers it, with a floor of -3:
            ' "+" becomes "" in black, "" becomes "-" in red, and "---" stays unchanged. A count
            ' still above zero keeps its colour.
            n = Len(grdEdit.CurrentCell.Value)
            If grdEdit.CurrentCell.Style.ForeColor = Color.Red Then n = 0 - n
            If n > -3 Then n = n - 1

            ' StrDup with a count of 0 yields an empty string, so zero shows as a blank cell.
            If n < 0 Then grdEdit.CurrentCell.Value = StrDup(System.Math.Abs(n), "-")
            If n >= 0 Then grdEdit.CurrentCell.Value = StrDup(n, "+")
            If n = 0 Then grdEdit.CurrentCell.Style.ForeColor = Color.Black
            If n < 0 Then grdEdit.CurrentCell.Style.ForeColor = Color.Red
        End If

        ' Writing Value raises grdEdit_CellValueChanged, which checks the string again and also
        ' sets CimMod.
        grdEdit.Focus()
        FlagMod = True
    End Sub

    ''' <summary>
    ''' Mirror of cmdAb_Click: raises the signed count with a ceiling of +3, so "-" becomes "" in
    ''' black, "" becomes "+" in green, and "+++" stays; a count still below zero keeps its colour.
    ''' </summary>
    Private Sub cmdAuf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAuf.Click
        Dim n As Integer
        If grdEdit.CurrentCell.ReadOnly Then Exit Sub

        If NumberFlag Then
            grdEdit.CurrentCell.Value = Str(Val(grdEdit.CurrentCell.Value) + 1)
        Else
            n = Len(grdEdit.CurrentCell.Value)
            If grdEdit.CurrentCell.Style.ForeColor = Color.Red Then n = 0 - n
            If n < 3 Then n = n + 1

            If n < 0 Then grdEdit.CurrentCell.Value = StrDup(System.Math.Abs(n), "-")
            If n >= 0 Then grdEdit.CurrentCell.Value = StrDup(n, "+")
            If n = 0 Then grdEdit.CurrentCell.Style.ForeColor = Color.Black
            If n > 0 Then grdEdit.CurrentCell.Style.ForeColor = Color.Green
        End If

        grdEdit.Focus()
        FlagMod = True
    End Sub

    ''' <summary>
    ''' Any caption change counts as a modification, so Load must reset FlagMod after setting Text.
    ''' </summary>
    Private Sub frmEdit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        FlagMod = True
    End Sub
#End Region

#Region "Sonstige"
    ''' <summary>
    ''' Prints the matrix inside the page margins, passing left, top, right and bottom; OptDesTyp1
    ''' uses CIMDruck and the other types CIMDruck_bin.
    ''' </summary>
    Private Sub DruckGrafik(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If (OptDesTyp1) Then
            CIMDruck(e.Graphics, e.MarginBounds.Left, e.MarginBounds.Top, _
                     e.MarginBounds.Left + e.MarginBounds.Width, _
                     e.MarginBounds.Top + e.MarginBounds.Height)
        Else
            CIMDruck_bin(e.Graphics, e.MarginBounds.Left, e.MarginBounds.Top, _
                 e.MarginBounds.Left + e.MarginBounds.Width, _
                 e.MarginBounds.Top + e.MarginBounds.Height)
        End If

    End Sub
#End Region

#Region "GridEdit"
    ''' <summary>
    ''' Marks the matrix as modified and, in symbol mode while the form is visible, normalises the
    ''' current cell's text and colour.
    ''' </summary>
    Private Sub grdEdit_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdEdit.CellValueChanged

        Dim TestAll As Boolean
        Dim n As Integer, i As Integer

        FlagMod = True
        CimMod = True

        '******* Eintragung ueberpruefen:
        If Not NumberFlag And Me.Visible Then
            Dim s As String = grdEdit.CurrentCell.Value

            ' Only the first three characters are checked; the text is kept only if they are all
            ' the same sign, then cut to three. "++++" becomes "+++", while "++x" and "+-" become
            ' "" in black.
            n = Len(s)
            If n > 3 Then n = 3

            If Mid(s, 1, 1) <> "+" And Mid(s, 1, 1) <> "-" Then s = ""

            ' Black is the default; green or red is set only for a valid run of "+" or "-".
            grdEdit.CurrentCell.Style.ForeColor = Color.Black

            If Mid(s, 1, 1) = "+" Then
                TestAll = True
                For i = 1 To n
                    If Mid(s, i, 1) <> "+" Then TestAll = False
                Next
                If TestAll Then
                    grdEdit.CurrentCell.Style.ForeColor = Color.Green
                Else
                    s = ""
                End If
            End If
            If Mid(s, 1, 1) = "-" Then
                TestAll = True
                For i = 1 To n
                    If Mid(s, i, 1) <> "-" Then TestAll = False
                Next
                If TestAll Then
                    grdEdit.CurrentCell.Style.ForeColor = Color.Red
                Else
                    s = ""
                End If
            End If
            If Len(s) > 3 Then s = Mid(s, 1, 3)

            ' The normalised text is written back into the cell.
            grdEdit.CurrentCell.Value = s
        End If
        '*****
    End Sub

    ''' <summary>
    ''' Handles right clicks only, acting on the grid's current cell rather than on the mouse
    ''' position, with behaviour chosen by EditKontext.
    ''' </summary>
    Private Sub grdEdit_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEdit.MouseClick
        Dim col As Integer, row As Integer
        Dim zr As Integer, sp As Integer
        Dim zzr As Integer, ss As Integer
        Dim i As Integer, j As Integer

        '###Rechts click Spalte Eintragung oder Zeile Eintragung
        If e.Button = Windows.Forms.MouseButtons.Right And EditKontext = 1 Then
            frmTexte.Close()
            col = grdEdit.CurrentCell.ColumnIndex
            row = grdEdit.CurrentCell.RowIndex

            ' The top-left cell opens frmTexte with DesZ and DesS both 0.
            If col = 0 And row = 0 Then 'oberste Zelle in Tabelle
                DesZ = 0
                DesS = 0
                frmTexte.Show()
                frmTexte.Text = X_PInfo
                Exit Sub
            End If

            If OptDesTyp1 Then  'Beziehung aller Systemelem. untereinander
                If row < 2 Then Exit Sub ' erste zwei Zeilen
                j = 0
                DesS = 0
                ' Each block spans ZusZahl + 1 columns, so the walk stops at the block that covers
                ' col. With ZusZahl = (2,3), col 4 gives DesS = 2.
                While (j < col)
                    DesS = DesS + 1
                    j = j + ZusZahl(DesS) + 1
                End While

                j = 0
                DesZ = 0
                ' Rows are offset by one header row; with ZusZahl = (2,3), row 6 compares against
                ' 5 and gives DesZ = 2.
                While (j < row - 1)
                    DesZ = DesZ + 1
                    j = j + ZusZahl(DesZ) + 1
                End While
            Else
                ' Without OptDesTyp1, rows and columns are block numbers directly.
                DesZ = row
                DesS = col
            End If

            If row = 0 Then Exit Sub '1. Zeile (= Linker Vektor)
            If row = 1 And OptDesTyp1 Then Exit Sub '2. Zeile (= Rechter Vektor) 
            ' Header rows and, when Diag = 0, cells on the diagonal do not open frmTexte.
            If DesZ = DesS And Diag = 0 Then Exit Sub '(Eintraege auf Diagonale disablen)
            frmTexte.Show()
            '###Rechts click Spalte###
            If col = 0 Then
                frmTexte.Text = DesNameK(DesZ)
                '###Rechts click Zeile###
            Else
                frmTexte.Text = DesNameK(DesZ) & "->" & DesNameK(DesS)
            End If

        End If

        ' In context 2, a click in column 0 plots that row's values in frmGrafik.
        If e.Button = Windows.Forms.MouseButtons.Right And EditKontext = 2 Then
            col = grdEdit.CurrentCell.ColumnIndex
            row = grdEdit.CurrentCell.RowIndex
            If col = 0 And row > 0 Then
                If OptDesTyp1 Then
                    If row < 3 Then Exit Sub
                    zr = 1
                    zzr = -1
                    ' Maps the row to block zr and entry zzr; zzr = 0 marks a block header row.
                    ' With ZusZahl = (2,3), row 3 gives (1,1) and row 5 gives (2,0), which exits.
                    For i = 1 To row - 1
                        zzr = zzr + 1
                        If zzr > ZusZahl(zr) Then
                            zr = zr + 1
                            zzr = 0
                        End If
                    Next
                    If zzr = 0 Then Exit Sub

                    ' j also counts the header column of each block, so grid columns line up with
                    ' YWert indices, and the header slots are not written; YWert(0) ends as the
                    ' last j, 7 for ZusZahl = (2,3).
                    j = 0
                    For sp = 1 To DesZahl
                        For ss = 1 To ZusZahl(sp)
                            j = j + 1
                            YWert(j) = Val(grdEdit(j, row).Value)
                        Next
                        j = j + 1
                    Next
                    YWert(0) = j

                End If
                ' frm, Offset and GraphType are set before frmGrafik is shown; without OptDesTyp1,
                ' zr and zzr stay 0 for the title.
                frm = frmGrafik
                Offset = 0
                GraphType = 1
                frm.Show()
                frmGrafik.Text = frmMain.mnuKorrelationen.Text & " " & DesName(zr) & ": " & ZusName(zr, zzr)
            End If
        End If

        ' Context 3 does the same for a row in column 0, and for a column when clicking in the two
        ' top rows.
        If e.Button = Windows.Forms.MouseButtons.Right And EditKontext = 3 Then
            col = grdEdit.CurrentCell.ColumnIndex
            row = grdEdit.CurrentCell.RowIndex

            If col = 0 And row > 0 Then
                '*** Linker Block
                If OptDesTyp1 Then
                    If row < 3 Then Exit Sub
                    zr = 1
                    zzr = -1
                    For i = 1 To row - 1
                        zzr = zzr + 1
                        If zzr > ZusZahl(zr) Then
                            zr = zr + 1
                            zzr = 0
                        End If
                    Next
                    If zzr = 0 Then Exit Sub

                    j = 0
                    For sp = 1 To DesZahl
                        For ss = 1 To ZusZahl(sp)
                            j = j + 1
                            YWert(j) = Val(grdEdit(j, row).Value)
                        Next
                        j = j + 1
                    Next
                    YWert(0) = j

                End If
                frm = frmGrafik
                Offset = 0
                GraphType = 1
                frm.Show()
                frmGrafik.Text = frmMain.mnuProfilAnaP.Text & ": " & ZusName(zr, zzr) & " ->"
            End If
            If col > 0 And row < 2 Then
                '*** Rechter Block
                If OptDesTyp1 Then
                    ' Here zzr starts at 0 and col steps are counted; with ZusZahl = (2,3), col 4
                    ' gives (2,1) and col 3 gives a header, which exits.
                    zr = 1
                    zzr = 0
                    For i = 1 To col
                        zzr = zzr + 1
                        If zzr > ZusZahl(zr) Then
                            zr = zr + 1
                            zzr = 0
                        End If
                    Next
                    If zzr = 0 Then Exit Sub

                    j = 0
                    For sp = 1 To DesZahl
                        For ss = 1 To ZusZahl(sp)
                            j = j + 1
                            ' Entry rows sit two below j because of the two header rows, so for
                            ' col 4 the values come from rows 3, 4, 6, 7 and 8.
                            YWert(j) = Val(grdEdit(col, j + 2).Value)
                        Next
                        j = j + 1
                    Next
                    YWert(0) = j

                End If
                frm = frmGrafik
                Offset = 0
                GraphType = 1
                frm.Show()
                frmGrafik.Text = frmMain.mnuProfilAnaP.Text & ": " & "-> " & ZusName(zr, zzr)
            End If
        End If

    End Sub

    ''' <summary>
    ''' On a left double click on an OptDesTyp1 entry cell, lists every two-step chain from the row
    ''' entry through any entry (k,l) to the column entry where both links are non-zero.
    ''' </summary>
    Private Sub grdEdit_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEdit.MouseDoubleClick
        Dim a As String = vbCrLf
        If e.Button = Windows.Forms.MouseButtons.Left Then
            frmTexte.Close()

            Dim s As String = ""
            Dim col As Integer = grdEdit.CurrentCell.ColumnIndex
            Dim row As Integer = grdEdit.CurrentCell.RowIndex

            Dim z1 As Integer, z2 As Integer
            Dim s1 As Integer, s2 As Integer

            If (col > 0 And row > 2 And OptDesTyp1) Then
                z1 = 1
                z2 = 0
                ' Equivalent to the row mapping in grdEdit_MouseClick: row 3 gives (1,1), and a
                ' block header row gives z2 = 0, which exits.
                For i As Integer = 1 To (row - 2)
                    z2 = z2 + 1
                    If (z2 > ZusZahl(z1)) Then
                        z1 = z1 + 1
                        z2 = 0
                    End If
                Next

                If z2 = 0 Then Exit Sub

                s1 = 1
                s2 = 0
                For i As Integer = 1 To col
                    s2 = s2 + 1
                    If (s2 > ZusZahl(s1)) Then
                        s1 = s1 + 1
                        s2 = 0
                    End If
                Next

                If s2 = 0 Then Exit Sub

            Else
                Exit Sub
            End If


            'wähle 3rd und 4th element
            Dim k As Integer, l As Integer, m As Integer, n As Integer
            ' Each chain line reads "row -> middle -> column (n*m)", with n the row-to-middle
            ' value and m the middle-to-column value; for example n = 2 and m = -1 give " 2*-1".
            ' The middle may be the row or column entry itself.
            For k = 1 To DesZahl
                For l = 1 To ZusZahl(k)
                    m = CIM(k, l, s1, s2)
                    n = CIM(z1, z2, k, l)
                    If ((m <> 0) And (n <> 0)) Then
                        s = s & DesNameK(z1) & "_" & ZusNameK(z1, z2) & " -> "
                        s = s & DesNameK(k) & "_" & ZusNameK(k, l) & " -> "
                        s = s & DesNameK(s1) & "_" & ZusNameK(s1, s2)
                        s = s & " (" & Str(n) & "*" & Str(m) & ")" & a
                    End If
                Next
            Next

            ' frmPathways is shown even when no chain was found, with the caret at the start of
            ' the text.
            frmPathways.Show()
            frmPathways.txtTexte.Text = s
            frmPathways.txtTexte.Select(0, 0)
            frmPathways.BringToFront()
        End If
    End Sub
#End Region

End Class
