''' <summary>
''' Lets the user edit the descriptor table in grdDzl, where rows 1 to DesZahl each hold a
''' descriptor name in column 0 and up to nine attribute names in columns 1 to 9, and keeps the
''' shared arrays DesName, DesNameK, ZusName, ZusNameK, ZusColor, ZusZahl, CIM and Texte in step
''' with every structural change. Button handlers add, delete and move descriptors or attributes.
''' Each move or deletion applies the same permutation to both descriptor/attribute index pairs of
''' CIM and, for descriptors, to the rows and columns of Texte. The grid shows either the
''' DesName/ZusName set or the DesNameK/ZusNameK set, and cmdNamen.Text records which, so every
''' routine that copies grid values back checks that text first. Loading locks the main menus.
''' Closing copies the grid into the arrays, replaces empty names, applies fixed attribute sets for
''' OptDesTyp2 to OptDesTyp4 and re-enables menus according to DesZahl and CIMFlag.
''' </summary>
Friend Class frmDzlEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Attaches the form to frmMain as an MDI child and shows frmMain, so the editor opens inside
    ''' the main window.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    ''' <summary>
    ''' Copies the grid back into whichever name set it currently shows: while cmdNamen reads
    ''' X_DzlEdit_cmdKNamen the grid holds DesName/ZusName, otherwise DesNameK/ZusNameK. Only the
    ''' first ZusZahl(i) attribute columns of each row are read, so locked cells beyond the count
    ''' are ignored. The closing handlers, cmdEnde and cmdCut call this handler directly to flush
    ''' typed names before they work on the arrays.
    ''' </summary>
    Private Sub frmDzlEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

        Dim i, j As Integer

        With grdDzl

            If cmdNamen.Text = X_DzlEdit_cmdKNamen Then

                For i = 1 To DesZahl
                    DesName(i) = grdDzl.Item(0, i).Value()
                    For j = 1 To ZusZahl(i)
                        ZusName(i, j) = grdDzl.Item(j, i).Value()
                    Next j
                Next i


            Else

                For i = 1 To DesZahl
                    DesNameK(i) = grdDzl.Item(0, i).Value()
                    For j = 1 To ZusZahl(i)
                        ZusNameK(i, j) = grdDzl.Item(j, i).Value()
                    Next j
                Next i

            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs after frmDzlEdit_FormClosing has already flushed the grid into the arrays, so the fixed
    ''' attribute sets written here replace whatever attribute names were typed. It then restores
    ''' the top-level menus that frmDzlEdit_Load disabled and sets the remaining entries from
    ''' DesZahl and CIMFlag.
    ''' </summary>
    Private Sub frmDzlEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim i As Integer

        ' adjust numbers of attributes at close if required and set menu

        If OptDesTyp2 Then

            ' With OptDesTyp2 every descriptor is given exactly two attributes named 0 and 1 in
            ' both name sets, and ZusZahlM follows as 2.
            For i = 1 To DesZahl
                ZusZahl(i) = 2
                ZusName(i, 1) = "0"
                ZusName(i, 2) = "1"
                ZusNameK(i, 1) = "0"
                ZusNameK(i, 2) = "1"
            Next i
            ZusZahlM = 2

        End If

        If OptDesTyp3 Then

            ' OptDesTyp3 gives each descriptor the pair - and + in both name sets.
            For i = 1 To DesZahl
                ZusZahl(i) = 2
                ZusName(i, 1) = "-"
                ZusName(i, 2) = "+"
                ZusNameK(i, 1) = "-"
                ZusNameK(i, 2) = "+"
                ZusZahlM = 2
            Next i

        End If

        If OptDesTyp4 Then

            ' OptDesTyp4 gives three attributes -, 0 and +, and ZusZahlM becomes 3, the same
            ' attribute size cmdNeu_Click uses for CIM with this type.
            For i = 1 To DesZahl
                ZusZahl(i) = 3
                ZusName(i, 1) = "-"
                ZusName(i, 2) = "0"
                ZusName(i, 3) = "+"
                ZusNameK(i, 1) = "-"
                ZusNameK(i, 2) = "0"
                ZusNameK(i, 3) = "+"
                ZusZahlM = 3
            Next i

        End If

        frmMain.mnuDatei.Enabled = True
        frmMain.mnuBearbeiten.Enabled = True
        frmMain.mnuAuswertung.Enabled = True
        frmMain.mnuBooks.Enabled = True
        frmMain.mnuPresentation.Enabled = True
        frmMain.mnuOptionen.Enabled = True

        ' With fewer than two descriptors, saving, project info and every analysis entry are
        ' switched off.
        If DesZahl < 2 Then
            frmMain.mnuDzlSpeichern.Enabled = False
            frmMain.mnuProjectInfo.Enabled = False
            frmMain.mnuCiBearbeiten.Enabled = False
            frmMain.mnuCISector.Enabled = False
            frmMain.mnuBooksWorkbookColumns.Enabled = False
            frmMain.mnuBooksWorkbookRows.Enabled = False
            frmMain.mnuFaktor.Enabled = False
            frmMain.mnuTransponieren.Enabled = False
            frmMain.mnuCiStandard.Enabled = False
            frmMain.mnuZufall.Enabled = False
            frmMain.mnuZusBest.Enabled = False
            frmMain.mnuKonsStat.Enabled = False
            frmMain.mnuCiEinzel.Enabled = False
            frmMain.mnuCiStatAtt.Enabled = False
            frmMain.mnuSystemGrid.Enabled = False
            frmMain.mnuProfilAnaP.Enabled = False
            frmMain.mnuEinflAna.Enabled = False

        End If

        ' From two descriptors on, saving, export and the workbook entries are available; the
        ' matrix-based entries additionally depend on CIMFlag.
        If DesZahl > 1 Then

            frmMain.mnuDzlSpeichern.Enabled = True
            frmMain.mnuProjectInfo.Enabled = True
            frmMain.mnuExport.Enabled = True
            frmMain.mnuCiBearbeiten.Enabled = True
            frmMain.mnuCISector.Enabled = True
            frmMain.mnuBooksWorkbookColumns.Enabled = True
            frmMain.mnuBooksWorkbookRows.Enabled = True

            ' With a matrix present every analysis entry is enabled except mnuZufall, which the
            ' Else branch enables, so in this case it is on only while no matrix exists.
            If CIMFlag Then

                frmMain.mnuDzlSpeichern.Enabled = True
                frmMain.mnuProjectInfo.Enabled = True
                frmMain.mnuFaktor.Enabled = True
                frmMain.mnuTransponieren.Enabled = True
                frmMain.mnuCiStandard.Enabled = True
                frmMain.mnuZufall.Enabled = False
                frmMain.mnuZusBest.Enabled = True
                frmMain.mnuKonsStat.Enabled = True
                frmMain.mnuCiEinzel.Enabled = True
                frmMain.mnuCiStatAtt.Enabled = True
                frmMain.mnuSystemGrid.Enabled = True
                frmMain.mnuProfilAnaP.Enabled = True
                frmMain.mnuEinflAna.Enabled = True

            Else

                frmMain.mnuFaktor.Enabled = False
                frmMain.mnuTransponieren.Enabled = False
                frmMain.mnuCiStandard.Enabled = False
                frmMain.mnuZufall.Enabled = True
                frmMain.mnuZusBest.Enabled = False
                frmMain.mnuKonsStat.Enabled = False
                frmMain.mnuCiEinzel.Enabled = False
                frmMain.mnuCiStatAtt.Enabled = False
                frmMain.mnuSystemGrid.Enabled = False
                frmMain.mnuProfilAnaP.Enabled = False
                frmMain.mnuEinflAna.Enabled = False

            End If

        End If

        ' The three pattern options on frmMuster are switched off whenever this editor closes,
        ' whatever DesZahl or the descriptor type.
        frmMuster.optEvent.Enabled = False
        frmMuster.optPol2.Enabled = False
        frmMuster.optPol3.Enabled = False

    End Sub

    ''' <summary>
    ''' Flushes the grid into the name arrays, then replaces every empty descriptor or attribute
    ''' name within ZusZahl with a single space, so each slot in use is non-empty in both name sets.
    ''' Because this runs before frmDzlEdit_FormClosed, the names are taken while the grid still
    ''' holds them.
    ''' </summary>
    Private Sub frmDzlEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim d, did As Integer

        Call frmDzlEdit_Click(sender, e)

        For d = 1 To DesZahl
            If DesName(d) = "" Then DesName(d) = " "
            If DesNameK(d) = "" Then DesNameK(d) = " "
            For did = 1 To ZusZahl(d)
                If ZusName(d, did) = "" Then ZusName(d, did) = " "
                If ZusNameK(d, did) = "" Then ZusNameK(d, did) = " "
            Next did
        Next d

    End Sub

    ''' <summary>
    ''' Locks the main menu while the editor is open, sets the localized captions, builds the grid
    ''' with GenDzlEdit for OptDesTyp1 or GenDzlEdit_bin for any other type, and enables every
    ''' structure button.
    ''' </summary>
    Private Sub frmDzlEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' menu
        frmMain.mnuDatei.Enabled = False
        frmMain.mnuBearbeiten.Enabled = False
        frmMain.mnuAuswertung.Enabled = False
        frmMain.mnuBooks.Enabled = False
        frmMain.mnuPresentation.Enabled = False
        frmMain.mnuOptionen.Enabled = False

        Text = X_DzlEdit
        cmdCut.Text = X_DzlEdit_cmdCut
        cmdEnde.Text = X_DzlEdit_cmdEnde
        cmdNeu.Text = X_DzlEdit_cmdNeu
        cmdColor.Text = X_DzlEdit_cmdColor


        If OptDesTyp1 Then
            Call GenDzlEdit()
        Else : Call GenDzlEdit_bin()
        End If

        cmdNeu.Enabled = True
        cmdCut.Enabled = True
        cmdUp.Enabled = True
        cmdDown.Enabled = True
        cmdLeft.Enabled = True
        cmdRight.Enabled = True

        ' This text marks the grid as showing DesName/ZusName, the state in which the structure
        ' buttons enabled above belong; cmdNamen_Click keeps that pairing.
        cmdNamen.Text = X_DzlEdit_cmdKNamen

        ' The freshly built grid counts as unmodified, and ColorSelect starts as white until
        ' cmdColor_Click picks another colour.
        DzlMod = False

        ColorSelect = Color.White

    End Sub

    ''' <summary>
    ''' Performs the same flush and blank-to-space replacement as frmDzlEdit_FormClosing, then calls
    ''' Close, which raises FormClosing and repeats both steps with the same result.
    ''' </summary>
    Private Sub cmdEnde_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdEnde.Click

        Dim ook, nn As Integer

        Call frmDzlEdit_Click(eventSender, eventArgs)

        For ook = 1 To DesZahl
            If DesName(ook) = "" Then DesName(ook) = " "
            If DesNameK(ook) = "" Then DesNameK(ook) = " "
            For nn = 1 To ZusZahl(ook)
                If ZusName(ook, nn) = "" Then ZusName(ook, nn) = " "
                If ZusNameK(ook, nn) = "" Then ZusNameK(ook, nn) = " "
            Next nn
        Next ook

        Me.Close()

    End Sub

    ''' <summary>
    ''' Adds a descriptor or an attribute, chosen by the current cell. A cell in column 0 below the
    ''' last descriptor row appends a descriptor; a cell in an attribute column of an existing
    ''' descriptor row appends one attribute to that row while it has fewer than nine. Any other
    ''' position changes no data, though DzlMod and CimMod are still set at the end.
    ''' </summary>
    Private Sub cmdNeu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdNeu.Click

        Dim xd, xz As Integer
        Dim ozm As Integer

        Dim z, d, dez, zd As Integer
        Dim Oper(,,,) As Integer
        Dim es(,) As String

        xd = grdDzl.CurrentCellAddress.X
        xz = grdDzl.CurrentCellAddress.Y

        ' Any row past DesZahl qualifies, but the new descriptor is always numbered DesZahl + 1,
        ' so clicking further down still appends directly after the last row.
        If (xd = 0 And xz > DesZahl) Then ' new line
            DesZahl = DesZahl + 1
            ZusZahl(DesZahl) = 1
            If ZusZahlM = 0 Then ZusZahlM = 1

            ' ReDim without Preserve clears an array, and Preserve cannot enlarge the leading
            ' dimensions, so CIM is copied into Oper first and copied back after resizing.
            ' Example: DesZahl going from 3 to 4 with ZusZahlM 5 keeps CIM(1..3, 1..5, 1..3, 1..5)
            ' and leaves every entry involving descriptor 4 at zero.
            If CIMFlag Then
                ReDim Oper(DesZahl - 1, ZusZahlM, DesZahl - 1, ZusZahlM)
                For d = 1 To DesZahl - 1
                    For z = 1 To ZusZahl(d)
                        For dez = 1 To DesZahl - 1
                            For zd = 1 To ZusZahl(dez)
                                Oper(d, z, dez, zd) = CIM(d, z, dez, zd)
                            Next
                        Next
                    Next
                Next
            End If
            ' Texte is kept the same way through es, including index 0, which a right-click on
            ' grid row 0 selects in grdDzl_MouseClick.
            ReDim es(DesZahl - 1, DesZahl - 1)
            If EssayFlag Then
                For z = 0 To DesZahl - 1
                    For d = 0 To DesZahl - 1
                        es(z, d) = Texte(z, d)
                    Next d
                Next z
            End If

            ' The new CIM size depends on the descriptor type: OptDesTyp1 uses the widest
            ' attribute count ZusZahlM, OptDesTyp2 and OptDesTyp3 use 2 and OptDesTyp4 uses 3 for
            ' both attribute dimensions.
            If OptDesTyp1 Then
                ReDim CIM(DesZahl, ZusZahlM, DesZahl, ZusZahlM)
            End If
            If OptDesTyp2 Or OptDesTyp3 Then
                ReDim CIM(DesZahl, 2, DesZahl, 2)
            End If
            If OptDesTyp4 Then
                ReDim CIM(DesZahl, 3, DesZahl, 3)
            End If

            ' Texte grows to DesZahl by DesZahl, so the new descriptor starts with an empty row
            ' and column.
            ReDim Texte(DesZahl, DesZahl)

            If CIMFlag Then
                For d = 1 To DesZahl - 1
                    For z = 1 To ZusZahl(d)
                        For dez = 1 To DesZahl - 1
                            For zd = 1 To ZusZahl(dez)
                                CIM(d, z, dez, zd) = Oper(d, z, dez, zd)
                            Next
                        Next
                    Next
                Next
            End If
            If EssayFlag Then
                For z = 0 To DesZahl - 1
                    For d = 0 To DesZahl - 1
                        Texte(z, d) = es(z, d)
                    Next
                Next
            End If

            ' The grid is only touched while DesZahl stays below 199. The new row's name cell is
            ' unlocked and grey, and for OptDesTyp1 its first attribute cell is unlocked and
            ' white, matching ZusZahl = 1.
            If DesZahl < 199 Then

                grdDzl.CurrentCell = grdDzl.Item(0, DesZahl)
                ' Mono keeps applying the row's ReadOnly to its cells, so the row is cleared too.
                grdDzl.Rows(DesZahl).ReadOnly = False
                grdDzl.CurrentCell.ReadOnly() = False
                grdDzl.CurrentCell.Style.BackColor() = Color.LightGray
                If OptDesTyp1 Then
                    grdDzl.CurrentCell = grdDzl.Item(1, DesZahl)
                    grdDzl.CurrentCell.ReadOnly() = False
                    grdDzl.CurrentCell.Style.BackColor() = Color.White
                End If
                ' Moving to column 0 of the following row leaves the cursor where the next click
                ' on cmdNeu appends another descriptor.
                grdDzl.CurrentCell = grdDzl.Item(0, DesZahl + 1)
            End If

        End If


        ' Requires ZusZahl(xz) below 9 because the grid has only attribute columns 1 to 9. The new
        ' attribute always goes to column ZusZahl(xz) + 1, whichever attribute column was
        ' selected.
        If (xd > 0 And xz > 0 And xz <= DesZahl And ZusZahl(xz) < 9) Then          ' new cell in attribute line

            ZusZahl(xz) = ZusZahl(xz) + 1

            ' ozm keeps the old width so only the filled part of CIM is copied. Example:
            ' ZusZahl(2) goes from 4 to 5 while ZusZahlM is 4; ZusZahlM becomes 5, the 4-by-4
            ' attribute blocks are preserved and every entry with attribute index 5 starts at
            ' zero.
            ozm = ZusZahlM
            If ZusZahl(xz) > ZusZahlM Then  ' CIM redim
                ZusZahlM = ZusZahl(xz)
            End If

            If CIMFlag Then
                ReDim Oper(DesZahl, ZusZahlM, DesZahl, ZusZahlM)
                For d = 1 To DesZahl
                    For z = 1 To ozm
                        For dez = 1 To DesZahl
                            For zd = 1 To ozm
                                Oper(d, z, dez, zd) = CIM(d, z, dez, zd)
                            Next
                        Next
                    Next
                Next
            End If

            ' This resize runs for every descriptor type and even without CIMFlag, so afterwards
            ' CIM is sized by DesZahl and the new ZusZahlM.
            ReDim CIM(DesZahl, ZusZahlM, DesZahl, ZusZahlM)
            If CIMFlag Then
                For d = 1 To DesZahl
                    For z = 1 To ZusZahlM
                        For dez = 1 To DesZahl
                            For zd = 1 To ZusZahlM
                                CIM(d, z, dez, zd) = Oper(d, z, dez, zd)
                            Next
                        Next
                    Next
                Next
            End If

            ' Unlocks and whitens the newly counted cell so the attribute name can be typed into
            ' it.
            grdDzl.CurrentCell = grdDzl.Item(ZusZahl(xz), xz)
            grdDzl.CurrentCell.ReadOnly() = False
            grdDzl.CurrentCell.Style.BackColor() = Color.White

        End If

        DzlMod = True
        CimMod = True

    End Sub

    ''' <summary>
    ''' Deletes the attribute or descriptor at the current cell after a Yes/No confirmation;
    ''' answering No leaves arrays, grid and the modified flags untouched. An attribute can only be
    ''' removed while its descriptor keeps at least one other, and a descriptor only while more than
    ''' two remain. Both paths shift later entries down by one in the name arrays, the grid, CIM
    ''' and, for descriptors, Texte, then clear and lock the freed last position and recompute
    ''' ZusZahlM.
    ''' </summary>
    Private Sub cmdCut_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdCut.Click

        Dim des, d, dez, ze, i, j, zd As Integer
        Dim dd As Integer

        ' Typed names reach the name arrays, which the deletion shifts and writes back into the grid.
        Call frmDzlEdit_Click(eventSender, eventArgs)
        dd = grdDzl.CurrentCellAddress.X
        des = grdDzl.CurrentCellAddress.Y

        If (dd > 0 And des > 0 And des <= DesZahl And dd <= ZusZahl(des) And ZusZahl(des) > 1) Then
            dez = des
            With grdDzl
                If MsgBox(X_DzlEdit_msg8 & X_DzlEdit_msg3 & DesName(dez) & ":" & ZusName(dez, dd) & X_DzlEdit_msg5, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

                ' Only a non-last attribute needs shifting. Example: ZusZahl = 4 and dd = 2 moves
                ' attributes 3 and 4 into slots 2 and 3 and blanks slot 4; with dd = 4 this is
                ' skipped and only slot 4 is cleared below.
                If dd < ZusZahl(dez) Then
                    For ze = dd To ZusZahl(dez)
                        If dd < ZusZahl(des) And ze < ZusZahl(dez) Then
                            ZusName(dez, ze) = ZusName(dez, ze + 1)
                        Else
                            ZusName(dez, ze) = ""
                        End If
                        If dd < ZusZahl(des) And ze < ZusZahl(dez) Then
                            ZusNameK(dez, ze) = ZusNameK(dez, ze + 1)
                            ZusColor(dez, ze) = ZusColor(dez, ze + 1)
                            grdDzl.Item(ze, dez).Style.BackColor() = grdDzl.Item(ze + 1, dez).Style.BackColor()
                        Else
                            ZusNameK(dez, ze) = ""
                        End If
                        ' cmdCut is enabled only while the grid shows DesName/ZusName, so writing
                        ' ZusName back here keeps grid and arrays matched.
                        grdDzl.CurrentCell = grdDzl.Item(ze, dez)
                        .CurrentCell.Value = ZusName(dez, ze)
                    Next ze

                End If

                ' The former last cell of the row is emptied, locked and greyed, the same look as
                ' any cell beyond ZusZahl.
                .CurrentCell = grdDzl.Item(ZusZahl(dez), dez)
                .CurrentCell.ReadOnly() = True
                .CurrentCell.Style.BackColor() = Color.DarkGray
                .CurrentCell.Value = ""

            End With

            ' CIM is shifted first along the attribute index that belongs to descriptor dez in the
            ' first position and then in the second position, each time zeroing the freed last
            ' index, so no values remain at index ZusZahl(dez) once the count shrinks.
            If CIMFlag Then

                If dd < ZusZahl(dez) Then
                    For ze = dd To ZusZahl(dez) - 1
                        For d = 1 To DesZahl
                            For zd = 1 To ZusZahl(d)
                                CIM(dez, ze, d, zd) = CIM(dez, ze + 1, d, zd)
                            Next zd
                        Next d
                    Next ze
                End If

                For d = 1 To DesZahl
                    For zd = 1 To ZusZahl(d)
                        CIM(dez, ZusZahl(dez), d, zd) = 0
                    Next zd
                Next d

                If dd < ZusZahl(dez) Then
                    For ze = dd To ZusZahl(dez) - 1
                        For d = 1 To DesZahl
                            For zd = 1 To ZusZahl(d)
                                CIM(d, zd, dez, ze) = CIM(d, zd, dez, ze + 1)
                            Next zd
                        Next d
                    Next ze
                End If

                For d = 1 To DesZahl
                    For zd = 1 To ZusZahl(d)
                        CIM(d, zd, dez, ZusZahl(dez)) = 0
                    Next zd
                Next d

            End If

            ' The count drops only after all shifting, because the loops above still use the old
            ' count; ZusZahlM is then recomputed as the widest row and may shrink.
            ZusZahl(dez) = ZusZahl(dez) - 1

            ZusZahlM = 0
            For i = 1 To DesZahl
                If ZusZahl(i) > ZusZahlM Then ZusZahlM = ZusZahl(i)
            Next i

        End If

        ' Descriptor deletion needs the current cell in column 0 of a descriptor row and at least
        ' three descriptors, so this path never leaves fewer than two.
        If dd = 0 And des > 0 And des <= DesZahl And DesZahl > 2 Then
            With grdDzl
                If MsgBox(X_DzlEdit_msg8 & X_DzlEdit_msg4 & DesName(des) & X_DzlEdit_msg5, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


                ' Each row takes the contents of the next; the last pass reads index DesZahl + 1,
                ' and row DesZahl is blanked and locked right after the loop. Attribute cells are
                ' moved only for OptDesTyp1, and a moved attribute cell is locked when its name is
                ' empty, so cells beyond the row's count stay locked.
                For dez = des To DesZahl
                    grdDzl.CurrentCell = grdDzl.Item(0, dez)
                    DesName(dez) = DesName(dez + 1)
                    DesNameK(dez) = DesNameK(dez + 1)
                    .CurrentCell.Value = DesName(dez)

                    ZusZahl(dez) = ZusZahl(dez + 1)

                    If OptDesTyp1 Then
                        For zd = 1 To ZusZahlM
                            ZusName(dez, zd) = ZusName(dez + 1, zd)
                            ZusColor(dez, zd) = ZusColor(dez + 1, zd)
                            grdDzl.CurrentCell = grdDzl.Item(zd, dez)
                            .CurrentCell.Value = ZusName(dez, zd)
                            grdDzl.Item(zd, dez).Style.BackColor() = grdDzl.Item(zd, dez + 1).Style.BackColor()
                            If ZusName(dez, zd) = "" Then
                                .CurrentCell.ReadOnly() = True
                            Else
                                .CurrentCell.ReadOnly() = False
                            End If
                            ZusNameK(dez, zd) = ZusNameK(dez + 1, zd)
                        Next
                    End If
                Next
                .CurrentCell = grdDzl.Item(0, DesZahl)
                .CurrentCell.Value = ""

                .CurrentCell.ReadOnly() = True
                .CurrentCell.Style.BackColor() = Color.DarkGray

                If OptDesTyp1 Then
                    For zd = 1 To ZusZahlM
                        .CurrentCell = grdDzl.Item(zd, DesZahl)
                        .CurrentCell.Value = ""

                        .CurrentCell.ReadOnly() = True
                        .CurrentCell.Style.BackColor() = Color.DarkGray
                    Next
                End If

            End With

            ' The descriptor is removed from both descriptor positions of CIM in turn, copying
            ' every attribute pair up to ZusZahlM and zeroing the last descriptor index after each
            ' shift.
            If CIMFlag Then

                If des < DesZahl Then
                    For dez = des To DesZahl - 1
                        For d = 1 To DesZahl
                            For ze = 1 To ZusZahlM
                                For j = 1 To ZusZahlM
                                    CIM(dez, j, d, ze) = CIM(dez + 1, j, d, ze)
                                Next
                            Next
                        Next
                    Next
                End If

                For d = 1 To DesZahl
                    For ze = 1 To ZusZahlM
                        For j = 1 To ZusZahlM
                            CIM(DesZahl, j, d, ze) = 0
                        Next
                    Next
                Next

                If des < DesZahl Then
                    For dez = des To DesZahl - 1
                        For d = 1 To DesZahl
                            For ze = 1 To ZusZahlM
                                For j = 1 To ZusZahlM
                                    CIM(d, ze, dez, j) = CIM(d, ze, dez + 1, j)
                                Next
                            Next
                        Next
                    Next
                End If

                For d = 1 To DesZahl
                    For ze = 1 To ZusZahlM
                        For j = 1 To ZusZahlM
                            CIM(d, ze, DesZahl, j) = 0
                        Next
                    Next
                Next

            End If

            ' Texte is shifted by row, including column 0, and then by column over rows 1 to
            ' DesZahl; the row and column at DesZahl are then emptied.
            If EssayFlag Then

                If des < DesZahl Then
                    For dez = des To DesZahl - 1
                        For d = 0 To DesZahl
                            Texte(dez, d) = Texte(dez + 1, d)
                        Next d
                    Next dez
                End If
                For d = 0 To DesZahl
                    Texte(DesZahl, d) = ""
                Next d

                If des < DesZahl Then
                    For dez = des To DesZahl - 1
                        For d = 1 To DesZahl
                            Texte(d, dez) = Texte(d, dez + 1)
                        Next d
                    Next dez
                End If
                For d = 1 To DesZahl
                    Texte(d, DesZahl) = ""
                Next d
                ' EssayFlag and the comments menu are recomputed from the remaining texts and stay
                ' on only if some entry in rows 1 to DesZahl is non-empty; row 0 is not examined.
                EssayFlag = False
                frmMain.mnuKommentareZeigen.Enabled = False

                For dez = 1 To DesZahl
                    For ze = 0 To DesZahl
                        If Texte(dez, ze) <> "" Then
                            EssayFlag = True
                            frmMain.mnuKommentareZeigen.Enabled = True
                        End If
                    Next ze
                Next dez

            End If

            ' DesZahl is reduced last because every loop above relies on the old count.
            DesZahl = DesZahl - 1

            ZusZahlM = 0
            For i = 1 To DesZahl
                If ZusZahl(i) > ZusZahlM Then ZusZahlM = ZusZahl(i)
            Next i

        End If

        ' Deselects the cell the shifting loops left current.
        grdDzl.CurrentCell.Selected = False

        DzlMod = True
        CimMod = True

    End Sub

    ''' <summary>
    ''' Swaps the descriptor in the current row with the one below it, when the current cell is in
    ''' column 0 of a row before the last. Both name sets, colours and attribute counts, both
    ''' descriptor positions of CIM, the row and column of Texte, and the grid values and ReadOnly
    ''' flags in columns 0 to 9 are exchanged. Cell colours are then rebuilt from ZusColor, and the
    ''' current cell moves down with the descriptor.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click

        Dim ac As Integer
        Dim ash As String
        Dim aik As Boolean
        Dim r, g, b As Integer
        Dim xd, xz As Integer

        Dim oper As Integer
        Dim temp As String

        xd = grdDzl.CurrentCellAddress.X
        xz = grdDzl.CurrentCellAddress.Y

        If xd = 0 And xz > 0 And xz < DesZahl Then

            ash = DesName(xz + 1)
            DesName(xz + 1) = DesName(xz)
            DesName(xz) = ash

            ash = DesNameK(xz + 1)
            DesNameK(xz + 1) = DesNameK(xz)
            DesNameK(xz) = ash

            ' Swapping up to ZusZahlM covers the longer of the two rows; slots beyond a row's own
            ' count are exchanged as they are.
            For ac = 1 To ZusZahlM
                ash = ZusName(xz + 1, ac)
                ZusName(xz + 1, ac) = ZusName(xz, ac)
                ZusName(xz, ac) = ash

                ash = ZusNameK(xz + 1, ac)
                ZusNameK(xz + 1, ac) = ZusNameK(xz, ac)
                ZusNameK(xz, ac) = ash

            Next ac

            For ac = 1 To ZusZahlM
                temp = ZusColor(xz + 1, ac)
                ZusColor(xz + 1, ac) = ZusColor(xz, ac)
                ZusColor(xz, ac) = temp
            Next ac

            ' cntrl cell number
            ac = ZusZahl(xz + 1)
            ZusZahl(xz + 1) = ZusZahl(xz)
            ZusZahl(xz) = ac

            If CIMFlag Then

                ' The CIM swap covers both descriptor positions so every entry stays attached to
                ' the same descriptor pair after the move.
                For r = 1 To DesZahl
                    For g = 1 To ZusZahlM
                        For b = 1 To ZusZahlM

                            oper = CIM(xz, b, r, g)
                            CIM(xz, b, r, g) = CIM(xz + 1, b, r, g)
                            CIM(xz + 1, b, r, g) = oper

                        Next b
                    Next g
                Next r

                For r = 1 To DesZahl
                    For g = 1 To ZusZahlM
                        For b = 1 To ZusZahlM

                            oper = CIM(r, g, xz, b)
                            CIM(r, g, xz, b) = CIM(r, g, xz + 1, b)
                            CIM(r, g, xz + 1, b) = oper

                        Next b
                    Next g
                Next r

            End If

            ' The comments follow the descriptor whether or not there is a matrix.
            For r = 0 To DesZahl
                temp = Texte(xz, r)
                Texte(xz, r) = Texte(xz + 1, r)
                Texte(xz + 1, r) = temp
            Next r

            For r = 1 To DesZahl
                temp = Texte(r, xz)
                Texte(r, xz) = Texte(r, xz + 1)
                Texte(r, xz + 1) = temp
            Next r

            ' Column 0 holds the descriptor name and columns 1 to 9 the attributes; ReadOnly is
            ' swapped along with the value so locked cells beyond each count stay locked.
            For ac = 0 To 9
                ash = grdDzl.Item(ac, xz).Value()
                aik = grdDzl.Item(ac, xz).ReadOnly()
                grdDzl.Item(ac, xz).Value = grdDzl.Item(ac, xz + 1).Value()
                grdDzl.Item(ac, xz).ReadOnly = grdDzl.Item(ac, xz + 1).ReadOnly()
                grdDzl.Item(ac, xz + 1).Value = ash
                grdDzl.Item(ac, xz + 1).ReadOnly = aik
            Next ac

            ' ZusColor holds six hex digits RRGGBB as written by grdDzl_MouseDoubleClick. Variable
            ' b receives the middle pair and g the last pair, and FromArgb(r, b, g) passes them in
            ' red, green, blue order. Example: FF8000 gives r = 255, b = 128, g = 0 and the colour
            ' (255, 128, 0).
            For ac = 1 To 9
                If ac > ZusZahl(xz + 1) Then
                    grdDzl.Item(ac, xz + 1).Style.BackColor() = Color.DarkGray
                Else
                    r = Convert.ToInt16(Mid(ZusColor(xz + 1, ac), 1, 2), 16)
                    b = Convert.ToInt16(Mid(ZusColor(xz + 1, ac), 3, 2), 16)
                    g = Convert.ToInt16(Mid(ZusColor(xz + 1, ac), 5, 2), 16)

                    grdDzl.Item(ac, xz + 1).Style.BackColor() = Color.FromArgb(r, b, g)
                End If
                If ac > ZusZahl(xz) Then
                    grdDzl.Item(ac, xz).Style.BackColor() = Color.DarkGray
                Else
                    r = Convert.ToInt16(Mid(ZusColor(xz, ac), 1, 2), 16)
                    b = Convert.ToInt16(Mid(ZusColor(xz, ac), 3, 2), 16)
                    g = Convert.ToInt16(Mid(ZusColor(xz, ac), 5, 2), 16)

                    grdDzl.Item(ac, xz).Style.BackColor() = Color.FromArgb(r, b, g)
                End If
            Next ac
            ' The current cell follows the moved descriptor, so repeated clicks keep moving it
            ' down.
            grdDzl.CurrentCell = grdDzl.Item(xd, xz + 1)
        End If

        DzlMod = True
        CimMod = True

    End Sub

    ''' <summary>
    ''' Mirror of cmdDown_Click that exchanges the descriptor in the current row with the one above
    ''' it, allowed from row 2 to DesZahl, and moves the current cell up with it.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click

        Dim ac As Integer
        Dim ash As String
        Dim aik As Boolean
        Dim r, g, b As Integer
        Dim xd, xz As Integer

        Dim oper As Integer
        Dim temp As String

        xd = grdDzl.CurrentCellAddress.X
        xz = grdDzl.CurrentCellAddress.Y

        If xd = 0 And xz > 1 And xz <= DesZahl Then

            ash = DesName(xz - 1)
            DesName(xz - 1) = DesName(xz)
            DesName(xz) = ash

            ash = DesNameK(xz - 1)
            DesNameK(xz - 1) = DesNameK(xz)
            DesNameK(xz) = ash

            For ac = 1 To ZusZahlM
                ash = ZusName(xz - 1, ac)
                ZusName(xz - 1, ac) = ZusName(xz, ac)
                ZusName(xz, ac) = ash

                ash = ZusNameK(xz - 1, ac)
                ZusNameK(xz - 1, ac) = ZusNameK(xz, ac)
                ZusNameK(xz, ac) = ash
            Next ac

            For ac = 1 To ZusZahlM
                temp = ZusColor(xz - 1, ac)
                ZusColor(xz - 1, ac) = ZusColor(xz, ac)
                ZusColor(xz, ac) = temp
            Next ac

            ' cntrl cell number
            ac = ZusZahl(xz - 1)
            ZusZahl(xz - 1) = ZusZahl(xz)
            ZusZahl(xz) = ac

            If CIMFlag Then

                For r = 1 To DesZahl
                    For g = 1 To ZusZahlM
                        For b = 1 To ZusZahlM

                            oper = CIM(xz, b, r, g)
                            CIM(xz, b, r, g) = CIM(xz - 1, b, r, g)
                            CIM(xz - 1, b, r, g) = oper

                        Next b
                    Next g
                Next r

                For r = 1 To DesZahl
                    For g = 1 To ZusZahlM
                        For b = 1 To ZusZahlM

                            oper = CIM(r, g, xz, b)
                            CIM(r, g, xz, b) = CIM(r, g, xz - 1, b)
                            CIM(r, g, xz - 1, b) = oper

                        Next b
                    Next g
                Next r

            End If

            ' The comments follow the descriptor whether or not there is a matrix.
            For r = 0 To DesZahl
                temp = Texte(xz, r)
                Texte(xz, r) = Texte(xz - 1, r)
                Texte(xz - 1, r) = temp
            Next r

            For r = 1 To DesZahl
                temp = Texte(r, xz)
                Texte(r, xz) = Texte(r, xz - 1)
                Texte(r, xz - 1) = temp
            Next r

            For ac = 0 To 9
                ash = grdDzl.Item(ac, xz).Value()
                aik = grdDzl.Item(ac, xz).ReadOnly()
                grdDzl.Item(ac, xz).Value = grdDzl.Item(ac, xz - 1).Value()
                grdDzl.Item(ac, xz).ReadOnly = grdDzl.Item(ac, xz - 1).ReadOnly()
                grdDzl.Item(ac, xz - 1).Value = ash
                grdDzl.Item(ac, xz - 1).ReadOnly = aik
            Next ac

            ' Same RRGGBB decoding as in cmdDown_Click, applied to both rows after their swap.
            For ac = 1 To 9
                If ac > ZusZahl(xz - 1) Then
                    grdDzl.Item(ac, xz - 1).Style.BackColor() = Color.DarkGray
                Else
                    r = Convert.ToInt16(Mid(ZusColor(xz - 1, ac), 1, 2), 16)
                    b = Convert.ToInt16(Mid(ZusColor(xz - 1, ac), 3, 2), 16)
                    g = Convert.ToInt16(Mid(ZusColor(xz - 1, ac), 5, 2), 16)

                    grdDzl.Item(ac, xz - 1).Style.BackColor() = Color.FromArgb(r, b, g)
                End If
                If ac > ZusZahl(xz) Then
                    grdDzl.Item(ac, xz).Style.BackColor() = Color.DarkGray
                Else
                    r = Convert.ToInt16(Mid(ZusColor(xz, ac), 1, 2), 16)
                    b = Convert.ToInt16(Mid(ZusColor(xz, ac), 3, 2), 16)
                    g = Convert.ToInt16(Mid(ZusColor(xz, ac), 5, 2), 16)

                    grdDzl.Item(ac, xz).Style.BackColor() = Color.FromArgb(r, b, g)
                End If
            Next ac
            grdDzl.CurrentCell = grdDzl.Item(xd, xz - 1)
        End If

        DzlMod = True
        CimMod = True

    End Sub


    ''' <summary>
    ''' Switches the grid between the long and the short name set. The visible names are first saved
    ''' into the set being shown, then the grid is filled from the other set and the button text
    ''' flipped, so cmdNamen.Text always tells frmDzlEdit_Click which arrays the grid holds. The
    ''' add, delete and move buttons are disabled while short names are shown, so structural edits
    ''' only happen with DesName/ZusName in the grid.
    ''' </summary>
    Private Sub cmdNamen_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdNamen.Click

        Dim i, j As Integer


        If cmdNamen.Text = X_DzlEdit_cmdLNamen Then

            cmdNamen.Text = X_DzlEdit_cmdKNamen

            cmdNeu.Enabled = True
            cmdCut.Enabled = True
            cmdUp.Enabled = True
            cmdDown.Enabled = True
            cmdLeft.Enabled = True
            cmdRight.Enabled = True

            ' Only cells within ZusZahl(i) are exchanged; locked cells beyond each count are left
            ' untouched.
            For i = 1 To DesZahl
                DesNameK(i) = grdDzl.Item(0, i).Value()
                grdDzl.Item(0, i).Value = DesName(i)
                For j = 1 To ZusZahl(i)
                    ZusNameK(i, j) = grdDzl.Item(j, i).Value()
                    grdDzl.Item(j, i).Value = ZusName(i, j)
                Next j
            Next i

        Else

            cmdNamen.Text = X_DzlEdit_cmdLNamen

            cmdNeu.Enabled = False
            cmdCut.Enabled = False
            cmdUp.Enabled = False
            cmdDown.Enabled = False
            cmdLeft.Enabled = False
            cmdRight.Enabled = False

            For i = 1 To DesZahl
                DesName(i) = grdDzl.Item(0, i).Value()
                grdDzl.Item(0, i).Value = DesNameK(i)
                For j = 1 To ZusZahl(i)
                    ZusName(i, j) = grdDzl.Item(j, i).Value()
                    grdDzl.Item(j, i).Value = ZusNameK(i, j)
                Next j
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Swaps attribute x of the current row with its left neighbour, allowed for columns 2 to
    ''' ZusZahl(dez). Both name sets, ZusColor, both attribute positions in CIM, the grid value and
    ''' the cell colour are exchanged, and the current cell moves left with the attribute.
    ''' </summary>
    Private Sub cmdLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.Click

        Dim oper As Integer
        Dim temp As String
        Dim col As System.Drawing.Color


        Dim x, dez, r, g As Integer

        x = grdDzl.CurrentCellAddress.X
        dez = grdDzl.CurrentCellAddress.Y

        If x > 1 And dez > 0 And dez <= DesZahl And x <= ZusZahl(dez) Then

            temp = ZusName(dez, x - 1)
            ZusName(dez, x - 1) = ZusName(dez, x)
            ZusName(dez, x) = temp

            temp = ZusNameK(dez, x - 1)
            ZusNameK(dez, x - 1) = ZusNameK(dez, x)
            ZusNameK(dez, x) = temp

            temp = ZusColor(dez, x - 1)
            ZusColor(dez, x - 1) = ZusColor(dez, x)
            ZusColor(dez, x) = temp

            ' Attribute x of descriptor dez is swapped with x - 1 once where dez is the first
            ' descriptor index of CIM and once where it is the second, over every descriptor r and
            ' its own ZusZahl(r) attributes.
            If CIMFlag Then

                For r = 1 To DesZahl
                    For g = 1 To ZusZahl(r)
                        oper = CIM(dez, x, r, g)
                        CIM(dez, x, r, g) = CIM(dez, x - 1, r, g)
                        CIM(dez, x - 1, r, g) = oper
                    Next g
                Next r

                For r = 1 To DesZahl
                    For g = 1 To ZusZahl(r)
                        oper = CIM(r, g, dez, x)
                        CIM(r, g, dez, x) = CIM(r, g, dez, x - 1)
                        CIM(r, g, dez, x - 1) = oper

                    Next g
                Next r
            End If

            ' The grid swap mirrors the array swap, so grid and arrays stay aligned without
            ' rebuilding the row.
            temp = grdDzl.Item(x, dez).Value()
            grdDzl.Item(x, dez).Value = grdDzl.Item(x - 1, dez).Value()
            grdDzl.Item(x - 1, dez).Value = temp
            grdDzl.CurrentCell = grdDzl.Item(x - 1, dez)
            col = grdDzl.Item(x - 1, dez).Style.BackColor()
            grdDzl.Item(x - 1, dez).Style.BackColor() = grdDzl.Item(x, dez).Style.BackColor()
            grdDzl.Item(x, dez).Style.BackColor() = col

        End If

        DzlMod = True
        CimMod = True

    End Sub

    ''' <summary>
    ''' Mirror of cmdLeft_Click for the right neighbour, allowed from column 1 to ZusZahl(dez) - 1;
    ''' the current cell moves right with the attribute.
    ''' </summary>
    Private Sub cmdRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.Click

        Dim oper As Integer
        Dim temp As String
        Dim col As System.Drawing.Color

        Dim x, dez, r, g As Integer

        x = grdDzl.CurrentCellAddress.X
        dez = grdDzl.CurrentCellAddress.Y

        If x > 0 And dez > 0 And dez <= DesZahl And x < ZusZahl(dez) Then

            temp = ZusName(dez, x + 1)
            ZusName(dez, x + 1) = ZusName(dez, x)
            ZusName(dez, x) = temp

            temp = ZusNameK(dez, x + 1)
            ZusNameK(dez, x + 1) = ZusNameK(dez, x)
            ZusNameK(dez, x) = temp

            temp = ZusColor(dez, x + 1)
            ZusColor(dez, x + 1) = ZusColor(dez, x)
            ZusColor(dez, x) = temp

            If CIMFlag Then

                For r = 1 To DesZahl
                    For g = 1 To ZusZahl(r)
                        oper = CIM(dez, x, r, g)
                        CIM(dez, x, r, g) = CIM(dez, x + 1, r, g)
                        CIM(dez, x + 1, r, g) = oper
                    Next g
                Next r

                For r = 1 To DesZahl
                    For g = 1 To ZusZahl(r)
                        oper = CIM(r, g, dez, x)
                        CIM(r, g, dez, x) = CIM(r, g, dez, x + 1)
                        CIM(r, g, dez, x + 1) = oper

                    Next g
                Next r
            End If

            temp = grdDzl.Item(x, dez).Value()
            grdDzl.Item(x, dez).Value = grdDzl.Item(x + 1, dez).Value()
            grdDzl.Item(x + 1, dez).Value = temp
            col = grdDzl.Item(x + 1, dez).Style.BackColor()
            grdDzl.Item(x + 1, dez).Style.BackColor() = grdDzl.Item(x, dez).Style.BackColor()
            grdDzl.Item(x, dez).Style.BackColor() = col
            grdDzl.CurrentCell = grdDzl.Item(x + 1, dez)

        End If

        DzlMod = True
        CimMod = True

    End Sub
    
    ''' <summary>
    ''' Works on grdDzl.CurrentCell. Every double quote and every comma is removed one at a time,
    ''' with a message each time, and the shortened text is written back. An empty or Nothing value
    ''' returns at once without setting DzlMod or CimMod.
    ''' </summary>
    Private Sub grdDzl_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDzl.CellValueChanged

        Dim s As String
        Dim ff As Boolean
        Dim i As Integer

        ' purge string of commas and "

        s = grdDzl.CurrentCell.Value
        If s = "" Then Exit Sub

        ' Each pass removes the first quote found and repeats until none is left. Example: a"b"c
        ' needs two passes, shows the message twice and ends as abc; the comma loop below works
        ' the same way.
        Do
            ff = True
            i = s.IndexOf(""""c)

            If i >= 0 Then
                ff = False
                MsgBox(X_DzlEdit_msg6)
                s = s.Remove(i, 1)
                grdDzl.CurrentCell.Value = s
            End If

        Loop Until ff = True

        Do
            ff = True
            i = s.IndexOf(","c)

            If i >= 0 Then
                ff = False
                MsgBox(X_DzlEdit_msg6)
                s = s.Remove(i, 1)
                grdDzl.CurrentCell.Value = s
            End If

        Loop Until ff = True

        DzlMod = True
        CimMod = True

    End Sub

    ''' <summary>
    ''' A right click opens frmTexte for the row of the current cell: row 0 with the X_PInfo
    ''' caption, a descriptor row with its short name. DesS = 0 and DesZ = row are set before the
    ''' form is shown. Any open frmTexte is closed first, even when the row lies beyond DesZahl and
    ''' nothing is reopened.
    ''' </summary>
    Private Sub grdDzl_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDzl.MouseClick

        Dim d As Integer

        If e.Button = Windows.Forms.MouseButtons.Right Then

            frmTexte.Close()
            d = grdDzl.CurrentCell.RowIndex
            If d > DesZahl Then Exit Sub
            DesS = 0
            DesZ = d
            If d = 0 Then
                frmTexte.Show()
                frmTexte.Text = X_PInfo
            Else
                frmTexte.Show()
                frmTexte.Text = DesNameK(DesZ)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Offers four preset custom colours and stores the dialog's colour in ColorSelect, which
    ''' grdDzl_MouseDoubleClick paints onto attribute cells; lblColor shows the current choice. RGB
    ''' packs red into the low byte and blue into the high byte, the layout CustomColors expects.
    ''' </summary>
    Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdColor.Click

        Dim CustArray(3) As Integer
        CustArray = New Integer() _
            {RGB(196, 189, 151), RGB(215, 228, 189), RGB(255, 255, 175), RGB(255, 170, 170)}
        ColorDialog1.CustomColors = CustArray


        ColorDialog1.ShowDialog()

        ColorSelect = ColorDialog1.Color
        lblColor.BackColor = ColorSelect

    End Sub

    ''' <summary>
    ''' Double-clicking an unlocked attribute cell paints it with ColorSelect and records the colour
    ''' in ZusColor(row, column) as six hex digits RRGGBB, the format cmdDown_Click and cmdUp_Click
    ''' parse. Name cells in column 0 and locked cells are left alone.
    ''' </summary>
    Private Sub grdDzl_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDzl.MouseDoubleClick

        Dim xd, xz As Integer
        Dim tempcol As String

        xd = grdDzl.CurrentCellAddress.X
        xz = grdDzl.CurrentCellAddress.Y

        If (xd > 0 And xz > 0 And grdDzl.CurrentCell.ReadOnly = False) Then

            grdDzl.CurrentCell.Style.BackColor = ColorSelect
            ' Hex gives no leading zero, so each step pads to an even length. Example: R = 255, G
            ' = 8, B = 10 gives A, padded to 0A, then 80A padded to 080A, then FF080A.
            tempcol = Hex(ColorSelect.B)

            If Len(tempcol) = 1 Then
                tempcol = "0" & tempcol
            End If

            tempcol = Hex(ColorSelect.G) & tempcol
            If Len(tempcol) = 3 Then
                tempcol = "0" & tempcol
            End If
            tempcol = Hex(ColorSelect.R) & tempcol
            If Len(tempcol) = 5 Then
                tempcol = "0" & tempcol
            End If

            ZusColor(xz, xd) = tempcol

            grdDzl.CurrentCell.Selected = False
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking the form itself fills every empty, unlocked cell in the first 26 descriptor
    ''' rows with a default name: the letter A to Z for the row, plus the attribute column digit for
    ''' attribute cells, so row 3 column 2 becomes C2. The grid is then copied into the name set
    ''' that cmdNamen.Text marks as displayed, as in frmDzlEdit_Click.
    ''' </summary>
    Private Sub frmDzlEdit_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick

        Dim imn, z, d As Integer
        Dim e5 As String

        ' Value Eigeneschaft einfügt
        If DesZahl > 26 Then
            ' 26 rows is the span of the letters A to Z produced by Chr(64 + d).
            imn = 26
        Else
            imn = DesZahl
        End If

        For d = 1 To imn
            ' Columns run to ZusZahlM, the widest row; cells past a shorter row's count are locked
            ' and skipped by the ReadOnly test.
            For z = 0 To ZusZahlM
                If (grdDzl.Item(z, d).ReadOnly = False And grdDzl.Item(z, d).Value() = "") AndAlso d > 0 Then
                    e5 = Chr(64 + d)
                    If z > 0 Then e5 = e5 & Chr(48 + z)
                    grdDzl.Item(z, d).Value = e5
                End If
            Next
        Next
        With grdDzl
            If cmdNamen.Text = X_DzlEdit_cmdKNamen Then

                For d = 1 To DesZahl

                    DesName(d) = grdDzl.Item(0, d).Value()

                    For z = 1 To ZusZahl(d)
                        ZusName(d, z) = grdDzl.Item(z, d).Value()
                    Next z
                Next d

            Else

                For d = 1 To DesZahl
                    DesNameK(d) = grdDzl.Item(0, d).Value()

                    For z = 1 To ZusZahl(d)
                        ZusNameK(d, z) = grdDzl.Item(z, d).Value()
                    Next z

                Next d


            End If

        End With


    End Sub

    
End Class
