' Main window of the scenario program: it owns the menus and toolbar, sets the shared option
' variables when first shown, and routes each command to routines such as CIMLaden, ScwLaden,
' StatAttraktoren, KorrAna or Workbook. Several commands first test CimMod, DzlMod or CIMFlag and,
' when one is set, hand over to frmJaNein with a numeric JaNein code instead of acting. After each
' load, import or ensemble operation the handlers enable or disable menu items to match what is
' now held, as reported by DZLOpen, CIMFlag and EnsZahl. Toolbar buttons forward to the menu
' handlers only when the matching items are enabled. The project-info and comment views build
' plain text and show it in frmTxtAusgabe.
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    Private DruckseitenSettings As New System.Drawing.Printing.PageSettings
    Private DruckString As String

    '========================================================================================================================================================================================================
    ' Anfang: Load-Events

    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Once Sprache is non-zero, closing is cancelled and handed to frmJaNein with code 1, the
        ' same code mnuEnde uses. While Sprache is 0, as during the wait for a language below, the
        ' window closes directly.
        If Sprache > 0 Then
            JaNein = 1
            frmJaNein.Show()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Every item that needs loaded data starts disabled. The load, import and ensemble
        ' handlers below turn them on according to what was loaded.
        mnuCimLaden.Enabled = False
        mnuSlmLaden.Enabled = False
        mnuDzlSpeichern.Enabled = False
        mnuProjectInfo.Enabled = False
        mnuExport.Enabled = False
        mnuImportCSV.Enabled = False
        mnuCiBearbeiten.Enabled = False
        mnuCISector.Enabled = False
        mnuBooksWorkbookColumns.Enabled = False
        mnuBooksWorkbookRows.Enabled = False
        mnuCiStandard.Enabled = False
        mnuFaktor.Enabled = False
        mnuTransponieren.Enabled = False
        mnuCiEnsMit.Enabled = False
        mnuCIEnsDis.Enabled = False
        mnuZufall.Enabled = False
        mnuZusBest.Enabled = False
        mnuCiStatAtt.Enabled = False
        mnuSystemGrid.Enabled = False
        mnuProfilAnaP.Enabled = False
        mnuCiEinzel.Enabled = False
        mnuKonsStat.Enabled = False
        mnuEinflAna.Enabled = False
        mnuPresentation.Enabled = False
        mnuKommentareZeigen.Enabled = False
        mnuConSelMan.Enabled = False
        ' These option defaults are set on each start and are not read from the settings file,
        ' which supplies only Sprache.
        SGrad = 9
        LimitZusZahl = 9
        OptAus1 = False
        OptAus2 = False
        OptAus3 = True
        OptWeight = 1
        CycleFlag = False
        EssayFlag = False
        OptSort1 = True
        OptSort2 = False
        OptSort3 = False
        OptSort4 = False
        OptSort5 = False
        OptSort6 = False
        OptLeerspalte = False
        OptLeersektor = False
        OptDesTyp1 = True
        OptDesTyp2 = False
        OptDesTyp3 = False
        ' EnsZahl 0 means no ensemble is held; the Workbook, statistics and load handlers branch
        ' on it.
        EnsZahl = 0
        GraphType = 0
        Imax = 0
        KonFlag = False
        ForceFlag = True
        OptSuk = 1
        CIMFlag = False
        ProtFlag = False
        CimMod = False
        DzlMod = False
        ' The working directory at start is kept in SystemPfad; the settings file below is opened
        ' by a relative name, so it is looked up there too.
        SystemPfad = CurDir()
        CimOpen = False
        Solver = True
        WahlFlag = False
        FilterFlag = False
        N_MonteCarlo = 10000
        ' Touching frmOptAus here sets its opt4 button before the options form is ever shown.
        frmOptAus.opt4.Checked = True
        NumberFlag = True
        ' EnsFilePath starts as a single backslash; the DZL and SCW loaders replace it with the
        ' folder of the opened file.
        EnsFilePath = "\"

        MyScenNr = 0
        Imax = 0
        SelectManag = False
        OptExpBalRow = False
        mnuPresentation.Visible = True
        FilterContext = 1

        ' ZusColor is filled with white, as the hex string FFFFFF, for descriptors 1 to 199 and
        ' states 1 to 9. Index 0 of each dimension is left untouched.
        Dim j As Integer
        For j = 1 To 199
            Dim i As Integer
            For i = 1 To 9
                ZusColor(j, i) = "FFFFFF"
            Next i
        Next j

        ' Sprache is cleared before the settings file is read, so 0 means that no language is
        ' known yet, both for the test below and for frmMain_FormClosing.
        Sprache = 0
        '====================================================================================================
        ' Auslesen der Standard-Einstellung
        Dim fnr As Integer
        ' If the settings file is missing or unreadable, the error jumps to L0 and Sprache stays
        ' 0, which then brings up the language dialog.
        On Error GoTo L0
        fnr = FreeFile()
        ' Only the first value of ScenarioWizard.ini is read, into Sprache.
        FileOpen(fnr, "ScenarioWizard.ini", OpenMode.Input)
        Input(fnr, Sprache)
L0:
        FileClose(fnr)

        If Sprache = 0 Then
            frmSprachwahl.Show()
            ' The loop keeps pumping messages until Sprache becomes non-zero, so Shown does not go
            ' on without a language. Only code run through DoEvents can change it meanwhile.
            While Sprache = 0
                System.Windows.Forms.Application.DoEvents()
            End While
        End If

        ' Values 1, 2 and 3 select the texts set by Sprache_Deutsch, Sprache_Englisch and
        ' Sprache_Spanisch. Any other value leaves the texts as they are.
        Select Case Sprache

            Case 1
                Sprache_Deutsch()
            Case 2
                Sprache_Englisch()
            Case 3
                Sprache_Spanisch()
        End Select
        FlagBasic = False
        If FlagBasic Then
            Downgrade()
        End If

        frmStart.Show()
        Dim lngStartZeit As Single
        ' The start form stays up for about three seconds while DoEvents keeps the window
        ' responsive. DateAndTime.Timer counts seconds since midnight, so a start just before
        ' midnight aims past the wrap; once Timer reads below 1, the target is set to 0 and the
        ' loop ends. Example: a start at 86398.5 gives the target 86401.5, which Timer never
        ' reaches; after midnight it reads 0.2 and the wait stops.
        lngStartZeit = DateAndTime.Timer + 3
        Do While lngStartZeit > DateAndTime.Timer
            System.Windows.Forms.Application.DoEvents()
            If DateAndTime.Timer < 1 Then
                lngStartZeit = 0
            End If
        Loop
        frmStart.Close()
        ' mnuEinflAna is hidden after start-up. The load handlers later enable it, but enabling
        ' does not make it visible.
        mnuEinflAna.Visible = False
    End Sub

    ' Ende: Load-Events 
    '
    '========================================================================================================================================================================================================
    ' Anfang: Dateimenu

    Public Sub mnuCimLaden_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCimLaden.Click
        ' While CimMod is set, the load is not run here but passed to frmJaNein with code 5.
        ' Otherwise CimLadenPro runs at once.
        If CimMod = True Then
            JaNein = 5
            frmJaNein.Show()
        Else
            CimLadenPro()
        End If
    End Sub

    Public Sub CimLadenPro()
        ' Any error from the dialog, from CIMLaden or from the menu updates ends in the Ladefehler
        ' message. Menu changes already made before the error remain.
        On Error GoTo MyErrorHandler
        dlgFileOpen.Filter = CIMFilter
        dlgFileOpen.FilterIndex = 1
        dlgFileOpen.Title = CIMTitelL
        dlgFileOpen.ShowDialog()
        ' CIMLaden receives FileName as the dialog leaves it, and the block below follows CIMFlag
        ' as CIMLaden leaves it.
        CIMLaden(dlgFileOpen.FileName)

        ' With impacts present, any held ensemble is dropped: CIE shrinks to a 2x2x2x2x2 array and
        ' EnsZahl returns to 0, so the Workbook handlers take their single-matrix branch. The
        ' ensemble items are then disabled and the impact-dependent items enabled.
        If CIMFlag = True Then
            If EnsZahl > 0 Then
                ReDim CIE(1, 1, 1, 1, 1)
            End If
            EnsZahl = 0
            mnuCiEnsMit.Enabled = False
            mnuCIEnsDis.Enabled = False
            mnuZufall.Enabled = False
            mnuZusBest.Enabled = True
            mnuCiBearbeiten.Enabled = True
            mnuCISector.Enabled = True
            mnuBooksWorkbookColumns.Enabled = True
            mnuBooksWorkbookRows.Enabled = True
            mnuDzlSpeichern.Enabled = True
            mnuProjectInfo.Enabled = True
            mnuDzlBearbeiten.Enabled = True
            mnuCiStandard.Enabled = True
            mnuFaktor.Enabled = True
            mnuTransponieren.Enabled = True
            mnuCiStatAtt.Enabled = True
            mnuSystemGrid.Enabled = True
            mnuProfilAnaP.Enabled = True
            mnuCiEinzel.Enabled = True
            mnuKonsStat.Enabled = True
            mnuEinflAna.Enabled = True
            mnuPresentation.Enabled = True
        End If
        Exit Sub
MyErrorHandler:
        MsgBox(Ladefehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Public Sub mnuDZLLaden_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDzlLaden.Click
        ' Code 6 is used when DzlMod or CimMod is set; otherwise the load runs directly.
        If DzlMod = True Or CimMod = True Then
            JaNein = 6
            frmJaNein.Show()
        Else
            DzlLadenPro()
        End If
    End Sub

    Public Sub DzlLadenPro()
        On Error GoTo MyErrorHandler
        dlgFileOpen.Filter = DZLFilter
        dlgFileOpen.FilterIndex = 1
        dlgFileOpen.Title = DZLTitelL
        dlgFileOpen.ShowDialog()
        DZLLaden(dlgFileOpen.FileName)

        ' After a descriptor list loads, the ensemble is dropped as in CimLadenPro, and the file
        ' and editing items are opened. The items that CimLadenPro turns on only with CIMFlag are
        ' turned off here. They stay off until impacts are loaded, imported or made by mnuZufall.
        If DZLOpen = True Then
            If EnsZahl > 0 Then
                ReDim CIE(1, 1, 1, 1, 1)
            End If
            EnsZahl = 0
            mnuCimLaden.Enabled = True
            mnuSlmLaden.Enabled = True
            mnuImportCSV.Enabled = True
            mnuDzlSpeichern.Enabled = True
            mnuProjectInfo.Enabled = True
            mnuExport.Enabled = True
            mnuDzlBearbeiten.Enabled = True
            mnuCiBearbeiten.Enabled = True
            mnuCISector.Enabled = True
            mnuBooksWorkbookColumns.Enabled = True
            mnuBooksWorkbookRows.Enabled = True
            mnuZufall.Enabled = True
            mnuFaktor.Enabled = False
            mnuCiStandard.Enabled = False
            mnuCiEnsMit.Enabled = False
            mnuCIEnsDis.Enabled = False
            mnuZusBest.Enabled = False
            mnuCiStatAtt.Enabled = False
            mnuSystemGrid.Enabled = False
            mnuProfilAnaP.Enabled = False
            mnuCiEinzel.Enabled = False
            mnuKonsStat.Enabled = False
            mnuPresentation.Enabled = False
        End If
        ' An empty file name makes GetDirectoryName throw and the handler shows Ladefehler.
        ' Otherwise EnsFilePath becomes the folder without its trailing separator, so a\b\c.x
        ' gives a\b.
        EnsFilePath = IO.Path.GetDirectoryName(dlgFileOpen.FileName)
        Exit Sub
MyErrorHandler:
        MsgBox(Ladefehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub mnuEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnde.Click
        ' Exit goes through frmJaNein with code 1, as closing the window does.
        JaNein = 1
        frmJaNein.Show()
    End Sub

    Private Sub mnuDzlSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDzlSpeichern.Click, ToolStripButton3.Click
        ' This handles both the menu item and ToolStripButton3. FileName is cleared so the dialog
        ' starts empty, and ScwSpeichern gets whatever name the dialog returns. Any failure shows
        ' Speicherfehler.
        On Error GoTo MyErrorHandler
        dlgFileSave.FileName = ""
        dlgFileSave.Filter = SCWFilter
        dlgFileSave.FilterIndex = 1
        dlgFileSave.Title = SCWTitelS
        dlgFileSave.ShowDialog()
        ScwSpeichern(dlgFileSave.FileName)
        Exit Sub
MyErrorHandler:
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub mnuCimSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This follows the same pattern as the SCW save, with the CIM filter, title and
        ' CIMSpeichern.
        On Error GoTo MyErrorHandler
        dlgFileSave.FileName = ""
        dlgFileSave.Filter = CIMFilter
        dlgFileSave.FilterIndex = 1
        dlgFileSave.Title = CIMTitelS
        dlgFileSave.ShowDialog()
        CIMSpeichern(dlgFileSave.FileName)
        Exit Sub
MyErrorHandler:
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    ' Ende: Dateimenu
    '
    '========================================================================================================================================================================================================
    ' Anfang: Bearbeiten-Menu

    Private Sub mnuCiStatAtt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCiStatAtt.Click

        ' Errors from any of the evaluation routines are caught and reported with their own
        ' description rather than a fixed text.
        On Error GoTo MyErrorHandler

        ' The checks run in order: ensemble first, then CycleFlag. With an ensemble loaded,
        ' frmOptEnsLoe is shown even when CycleFlag is also set.
        If EnsZahl > 0 Then
            frmOptEnsLoe.Show()
            Exit Sub
        End If

        If CycleFlag = True Then
            Attraktor()
            Exit Sub
        End If

        ' With ProtFlag set, the user first names a protocol file. Cancelling that dialog aborts
        ' the whole evaluation, and ProtName keeps its previous value.
        If ProtFlag Then
            MsgBox(X_ProtDatei)
            dlgFileSave.Filter = ""
            dlgFileSave.FilterIndex = 1
            dlgFileSave.Title = X_SaveSLM
            If dlgFileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
            ProtName = dlgFileSave.FileName
        End If

        ' OptWeight 3 or Solver off selects StatAttraktoren; otherwise StatAttraktoren_oS runs.
        ' CycleFlag was False at the test above, so it does not decide anything here.
        If OptWeight = 3 Or Solver = False Or CycleFlag = True Then
            StatAttraktoren()
        Else
            StatAttraktoren_oS()
        End If
        Exit Sub

' On error the routine shows the error text and ends.
MyErrorHandler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub mnuSchrift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSchrift.Click
        frmFont.Show()
    End Sub

    Private Sub mnuCiBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCiBearbeiten.Click

        ' ModSave keeps CimMod as it was before editing. EditKontext is 1 here and in
        ' mnuStandardTest, 2 for correlations and 3 for profile analysis.
        ModSave = CimMod
        EditKontext = 1
        ' Design type 1 uses GenCI(True); the other design types use GenCI_Bin.
        If OptDesTyp1 Then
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

    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        ' The export dialog uses fixed html filter and title strings rather than the language
        ' variables the other dialogs use. Failures show Speicherfehler.
        On Error GoTo MyErrorHandler
        dlgFileSave.FileName = ""
        dlgFileSave.Filter = "*.html|*.html"
        dlgFileSave.FilterIndex = 1
        dlgFileSave.Title = "html Export"
        dlgFileSave.ShowDialog()
        Export(dlgFileSave.FileName)
        Exit Sub
MyErrorHandler:
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub mnuOptAus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptAus.Click
        frmOptAus.Show()
    End Sub

    Private Sub mnuCiEinzel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCiEinzel.Click
        ' frmSchritt is hidden while GenSchritt runs and made visible again afterwards.
        frmSchritt.Visible = False
        GenSchritt()
        frmSchritt.Show()
        frmSchritt.Visible = True
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each toolbar forwarder acts only when both the top-level menu and the specific item are
        ' enabled, so a toolbar click obeys the same state as the menu.
        If mnuDatei.Enabled = True And mnuDzlLaden.Enabled = True Then
            mnuDZLLaden_Click(sender, e)
        End If

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mnuDatei.Enabled = True And mnuCimLaden.Enabled = True Then
            mnuCimLaden_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mnuDatei.Enabled = True And mnuDzlSpeichern.Enabled = True Then
            mnuDzlSpeichern_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If mnuBearbeiten.Enabled = True And mnuCiBearbeiten.Enabled = True Then
            mnuCiBearbeiten_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        If mnuAuswertung.Enabled = True And mnuCiStatAtt.Enabled = True Then
            mnuCiStatAtt_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If mnuAuswertung.Enabled = True And mnuCiEinzel.Enabled = True Then
            mnuCiEinzel_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        If mnuOptionen.Enabled = True And mnuOptAus.Enabled = True Then
            mnuOptAus_Click(sender, e)
        End If
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If mnuOptionen.Enabled = True And mnuSchrift.Enabled = True Then
            mnuSchrift_Click(sender, e)
        End If
    End Sub

    Private Sub mnuUeber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUeber.Click
        frmInfo.Show()
    End Sub

    Private Sub mnuSlmLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSlmLaden.Click
        ' The SLM load clears FileName first and closes an open frmZusbest before loading. It
        ' changes no menu state, and errors show Ladefehler.
        On Error GoTo MyErrorHandler
        dlgFileOpen.FileName = ""
        dlgFileOpen.Filter = SLMFilter
        dlgFileOpen.FilterIndex = 1
        dlgFileOpen.Title = SLMTitel
        dlgFileOpen.ShowDialog()
        If frmZusbest.Visible = True Then
            frmZusbest.Close()
        End If
        SLMLaden(dlgFileOpen.FileName)
        Exit Sub
MyErrorHandler:
        MsgBox(Ladefehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub mnuKonsStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKonsStat.Click
        KonsStat()
    End Sub

    Private Sub mnuDzlBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDzlBearbeiten.Click, ToolStripButton4.Click
        ' With impacts present, descriptor editing goes through frmJaNein with code 3; otherwise
        ' frmDzlEdit opens directly. This also handles ToolStripButton4.
        If CIMFlag = True Then
            JaNein = 3
            frmJaNein.Show()
        Else
            frmDzlEdit.Show()
        End If
    End Sub

    Private Sub mnuCiStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCiStandard.Click
        ' im Prinzip Bearbeiten-Menu aufklappen (ohne Click-Event)
    End Sub

    Private Sub mnuFaktor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFaktor.Click
        ' The form gets a fixed size of 312 by 205. Left and Top are computed from the main
        ' window's size, using 310 by 200 as the form's size. Example: a main window of 1000 by
        ' 700 gives Left 345 and Top 250.
        frmFaktor.Width = 312
        frmFaktor.Height = 205
        frmFaktor.Left = (Me.Width - 310) / 2
        frmFaktor.Top = (Me.Height - 200) / 2
        frmFaktor.Show()
    End Sub

    Private Sub mnuTransponieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransponieren.Click
        Transponieren()
    End Sub

    Private Sub mnuZufall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZufall.Click
        ' With CIMFlag set, the random matrix goes through frmJaNein with code 14. Otherwise the
        ' impact-dependent items are enabled before Zufallsmatrix runs.
        If CIMFlag = True Then
            JaNein = 14
            frmJaNein.Show()
        Else
            mnuZusBest.Enabled = True

            mnuDzlBearbeiten.Enabled = True
            mnuCiStandard.Enabled = True
            mnuFaktor.Enabled = True
            mnuTransponieren.Enabled = True
            mnuCiStatAtt.Enabled = True
            mnuSystemGrid.Enabled = True
            mnuProfilAnaP.Enabled = True
            mnuCiEinzel.Enabled = True
            mnuKonsStat.Enabled = True
            mnuPresentation.Enabled = True
            Zufallsmatrix()
        End If

    End Sub

    Private Sub mnuZusBest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZusBest.Click
        ' Closing a visible frmZusbest before Show makes the default instance be built anew, so
        ' the form always opens freshly rather than reusing the open one.
        If frmZusbest.Visible = True Then
            frmZusbest.Close()
        End If
        frmZusbest.Show()
    End Sub

    Private Sub mnuEnsembleLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnsembleLaden.Click
        ' Code 9 is used when CimMod or DzlMod is set; otherwise frmEnsLad opens.
        If CimMod = True Or DzlMod = True Then
            JaNein = 9
            frmJaNein.Show()
        Else
            frmEnsLad.Show()
        End If
    End Sub

    Private Sub mnuCiEnsMit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCiEnsMit.Click
        ' After CIEnsMit, the single-matrix items are enabled and both ensemble items disabled.
        CIEnsMit()
        mnuDzlSpeichern.Enabled = True
        mnuProjectInfo.Enabled = True
        mnuExport.Enabled = True
        mnuCiBearbeiten.Enabled = True
        mnuCiStandard.Enabled = True
        mnuCiStatAtt.Enabled = True
        mnuSystemGrid.Enabled = True
        mnuProfilAnaP.Enabled = True
        mnuCiEinzel.Enabled = True
        mnuKonsStat.Enabled = True
        mnuEinflAna.Enabled = True
        mnuPresentation.Enabled = True
        mnuDzlBearbeiten.Enabled = True
        mnuCiEnsMit.Enabled = False
        mnuCIEnsDis.Enabled = False
        mnuZufall.Enabled = True

    End Sub

    Private Sub mnuCiEnsLös_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmOptEnsLoe.Show()
    End Sub

    Private Sub mnuDesTyp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDesTyp.Click
        frmMuster.Show()
    End Sub

    Private Sub Downgrade()
        ' Basic mode appends " Basic" to two caption texts and hides the advanced menu items,
        ' buttons and option controls across several forms.
        X_Start_lblEnsys = X_Start_lblEnsys & " Basic"
        X_Info_lblInfo1 = X_Info_lblInfo1 & " Basic"
        Me.Text = "ScenarioWizard Basic"

        mnuImportCSV.Visible = False
        mnuEnsembleLaden.Visible = False
        mnuCiEnsMit.Visible = False
        mnuCIEnsDis.Visible = False
        mnuKorrelationen.Visible = False
        mnuProfilAnaP.Visible = False
        mnuExport.Visible = False
        frmSchritt.cmdExport.Visible = False
        mnuCiStandard.Visible = False
        mnuZufall.Visible = False
        mnuTransponieren.Visible = False
        mnuZusBest.Visible = False
        frmSAusgabe.cmdFilter.Visible = False
        frmSchritt.cmdProt.Visible = False
        mnuDesTyp.Visible = False

        frmOptAus.optSuk1.Visible = False
        frmOptAus.optSuk2.Visible = False
        frmOptAus.optSuk3.Visible = False
        frmOptAus.optSuk4.Visible = False
        frmOptAus.opt4.Visible = False
        frmOptAus.opt5.Visible = False
        frmOptAus.frmSuk.Visible = False
        frmOptAus.frmLoesung.Visible = False

        frmFont.chkLeerspalten.Visible = False

    End Sub

    Private Sub mnuHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHilfe.Click
        ' X_Hilfe names the help file passed to Help.ShowHelp.
        Help.ShowHelp(Me, X_Hilfe)
    End Sub

    Private Sub mnuEinflAnaZusM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEinflAnaZusM.Click
        ' The ZusM and ZusP items call the same routine, with -1 here and 1 in
        ' mnuEinflAnaZusP_Click.
        Einflussanalyse_Zus(-1)
    End Sub

    Private Sub mnuEinflAnaDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEinflAnaDes.Click
        Einflussanalyse_Des()
    End Sub

    Private Sub mnuEinflAnaZusP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEinflAnaZusP.Click
        Einflussanalyse_Zus(1)
    End Sub

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportCSV.Click
        ' Code 7 is used when CimMod is set; otherwise Import_Post runs.
        If CimMod = True Then
            JaNein = 7
            frmJaNein.Show()
        Else
            Import_Post()
        End If
    End Sub

    Public Sub Import_Post()
        ' The menus are enabled and EnsZahl set to 0 whenever Import returns without raising an
        ' error. An error skips all of it and shows Ladefehler.
        On Error GoTo MyErrorHandler
        dlgFileOpen.FileName = ""
        dlgFileOpen.Filter = "(*.csv)|*.csv|(*.*)|*.*"
        dlgFileOpen.FilterIndex = 1
        dlgFileOpen.ShowDialog()
        Import(dlgFileOpen.FileName)
        EnsZahl = 0
        mnuCimLaden.Enabled = True
        mnuSlmLaden.Enabled = True
        mnuExport.Enabled = True
        mnuCiBearbeiten.Enabled = True
        mnuCISector.Enabled = True
        mnuBooksWorkbookColumns.Enabled = True
        mnuBooksWorkbookRows.Enabled = True
        mnuCiEnsMit.Enabled = False
        mnuCIEnsDis.Enabled = False
        mnuZufall.Enabled = False
        mnuZusBest.Enabled = True
        mnuDzlSpeichern.Enabled = True
        mnuProjectInfo.Enabled = True
        mnuCiStandard.Enabled = True
        mnuFaktor.Enabled = True
        mnuTransponieren.Enabled = True
        mnuCiStatAtt.Enabled = True
        mnuSystemGrid.Enabled = True
        mnuProfilAnaP.Enabled = True
        mnuCiEinzel.Enabled = True
        mnuKonsStat.Enabled = True
        mnuEinflAna.Enabled = True
        mnuPresentation.Enabled = True

        Exit Sub
MyErrorHandler:
        MsgBox(Ladefehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub GermanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GermanToolStripMenuItem.Click
        ' Switching language shows the start form for the same three-second wait as at start-up,
        ' including the midnight cut-off.
        Sprache_Deutsch()
        frmStart.Show()
        Dim lngStartZeit As Single
        lngStartZeit = DateAndTime.Timer + 3
        Do While lngStartZeit > DateAndTime.Timer
            System.Windows.Forms.Application.DoEvents()
            If DateAndTime.Timer < 1 Then
                lngStartZeit = 0
            End If
        Loop
        frmStart.Close()
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ' Same wait as for German, after the English texts are set.
        Sprache_Englisch()
        frmStart.Show()
        Dim lngStartZeit As Single
        lngStartZeit = DateAndTime.Timer + 3
        Do While lngStartZeit > DateAndTime.Timer
            System.Windows.Forms.Application.DoEvents()
            If DateAndTime.Timer < 1 Then
                lngStartZeit = 0
            End If
        Loop
        frmStart.Close()
    End Sub

    Private Sub SpanishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        ' Same wait as for German, after the Spanish texts are set.
        Sprache_Spanisch()
        frmStart.Show()
        Dim lngStartZeit As Single
        lngStartZeit = DateAndTime.Timer + 3
        Do While lngStartZeit > DateAndTime.Timer
            System.Windows.Forms.Application.DoEvents()
            If DateAndTime.Timer < 1 Then
                lngStartZeit = 0
            End If
        Loop
        frmStart.Close()

    End Sub

    Private Sub mnuKorrelationen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKorrelationen.Click
        EditKontext = 2
        ' OptWeight above 1 picks KorrAna_mG, while profile analysis switches only at OptWeight 3.
        ' With OptWeight 2, correlations use the _mG routine and profiles do not.
        If OptWeight > 1 Then
            KorrAna_mG()
        Else
            KorrAna()
        End If
    End Sub

    Private Sub mnuProfilAnaP_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProfilAnaP.Click
        EditKontext = 3
        If OptWeight = 3 Then
            ProfilAna_mG()
        Else
            ProfilAna()
        End If


    End Sub

    Private Sub mnuScWLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScWLaden.Click, ToolStripButton1.Click
        ' Code 13 is used when DzlMod or CimMod is set. Otherwise an open frmZusbest is closed
        ' first, as for the SLM load.
        If DzlMod = True Or CimMod = True Then
            JaNein = 13
            frmJaNein.Show()
        Else
            If frmZusbest.Visible = True Then
                frmZusbest.Close()
            End If
            ScwLadenPro()
        End If
    End Sub

    Public Sub ScwLadenPro()
        On Error GoTo MyErrorHandler
        dlgFileOpen.Filter = SCWFilter
        dlgFileOpen.FilterIndex = 1
        dlgFileOpen.Title = SCWTitelL
        dlgFileOpen.ShowDialog()
        ScwLaden(dlgFileOpen.FileName)

        ' A file may set DZLOpen, CIMFlag or both. The DZL block runs first and disables the
        ' impact-dependent items; the CIMFlag block then re-enables them. Example: DZLOpen True
        ' with CIMFlag False leaves statistics and grid off; with both True they come back on, and
        ' only the second block enables mnuEinflAna.
        If DZLOpen = True Then
            If EnsZahl > 0 Then
                ReDim CIE(1, 1, 1, 1, 1)
            End If
            EnsZahl = 0
            mnuCimLaden.Enabled = True
            mnuSlmLaden.Enabled = True
            mnuImportCSV.Enabled = True
            mnuDzlSpeichern.Enabled = True
            mnuProjectInfo.Enabled = True
            mnuExport.Enabled = True
            mnuDzlBearbeiten.Enabled = True
            mnuCiBearbeiten.Enabled = True
            mnuCISector.Enabled = True
            mnuBooksWorkbookColumns.Enabled = True
            mnuBooksWorkbookRows.Enabled = True
            mnuZufall.Enabled = True
            mnuFaktor.Enabled = False
            mnuCiStandard.Enabled = False
            mnuCiEnsMit.Enabled = False
            mnuCIEnsDis.Enabled = False
            mnuZusBest.Enabled = False
            mnuCiStatAtt.Enabled = False
            mnuSystemGrid.Enabled = False
            mnuProfilAnaP.Enabled = False
            mnuCiEinzel.Enabled = False
            mnuKonsStat.Enabled = False
            mnuPresentation.Enabled = False
        End If

        If CIMFlag = True Then
            If EnsZahl > 0 Then
                ReDim CIE(1, 1, 1, 1, 1)
            End If
            EnsZahl = 0
            mnuCiEnsMit.Enabled = False
            mnuCIEnsDis.Enabled = False
            mnuZusBest.Enabled = True
            mnuCiBearbeiten.Enabled = True
            mnuCISector.Enabled = True
            mnuBooksWorkbookColumns.Enabled = True
            mnuBooksWorkbookRows.Enabled = True
            mnuDzlSpeichern.Enabled = True
            mnuProjectInfo.Enabled = True
            mnuDzlBearbeiten.Enabled = True
            mnuCiStandard.Enabled = True
            mnuFaktor.Enabled = True
            mnuTransponieren.Enabled = True
            mnuCiStatAtt.Enabled = True
            mnuSystemGrid.Enabled = True
            mnuProfilAnaP.Enabled = True
            mnuCiEinzel.Enabled = True
            mnuKonsStat.Enabled = True
            mnuEinflAna.Enabled = True
            mnuPresentation.Enabled = True
        End If

        ' Same folder extraction as for descriptor lists: an empty name shows Ladefehler.
        EnsFilePath = IO.Path.GetDirectoryName(dlgFileOpen.FileName)
        Exit Sub
MyErrorHandler:
        MsgBox(Ladefehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    Private Sub mnuResetComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetComment.Click
        ' Code 10 is used when CimMod is set.
        If CimMod = True Then
            JaNein = 10
            frmJaNein.Show()
        Else
            Dim i, j As Integer

            ' Row 0 and column 0 are included, so Texte(0,0), each Texte(i,0) and each Texte(i,j)
            ' are cleared. These are the same cells mnuKommentareZeigen prints.
            For i = 0 To DesZahl
                For j = 0 To DesZahl
                    Texte(i, j) = ""
                Next j
            Next i

        End If

    End Sub

    Private Sub mnuResetCI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetCI.Click
        ' Code 11 is used when CimMod is set.
        If CimMod = True Then
            JaNein = 11
            frmJaNein.Show()
        Else
            Dim i, j, k, l As Integer

            ' Every CIM cell within the ZusZahl bounds is zeroed, diagonal sectors included.
            ' CIMFlag and SznZahl are cleared, but the menus keep their current state.
            For i = 1 To DesZahl
                For j = 1 To ZusZahl(i)
                    For k = 1 To DesZahl
                        For l = 1 To ZusZahl(k)
                            CIM(i, j, k, l) = 0
                        Next l
                    Next k
                Next j
            Next i
            CIMFlag = False
            SznZahl = 0
        End If

    End Sub

    Private Sub mnuResetScW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetScW.Click
        ' Code 12 is used when CimMod is set; otherwise Bearbeiten.ResetScW runs.
        If CimMod = True Then
            JaNein = 12
            frmJaNein.Show()
        Else
            Bearbeiten.ResetScW()
        End If
    End Sub

    Private Sub mnuSystemGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystemGrid.Click
        ' GraphType 2 is set before frmGrafik is shown. Example: a main window of 1000 by 800
        ' gives a graphics window 900 wide and 640 high.
        GraphType = 2
        ' Sized here once: SystemGrid runs on every repaint, and under Mono each size it set there
        ' painted the window again, without end.
        frmGrafik.Height = 0.8 * Me.Height
        frmGrafik.Width = 0.9 * Me.Width
        frmGrafik.Show()
    End Sub

    Private Sub mnuKommentareZeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKommentareZeigen.Click
        Dim OutputString As String
        Dim i, j As Integer

        frmTxtAusgabe.Show()
        frmTxtAusgabe.txtAusgabe.WordWrap = True
        frmTxtAusgabe.txtAusgabe.ReadOnly = True
        ' The width is capped at 800 pixels but never enlarged.
        If frmTxtAusgabe.Width > 800 Then
            frmTxtAusgabe.Width = 800
        End If
        frmTxtAusgabe.Text = mnuKommentareZeigen.Text

        ' The text has three parts: the project text Texte(0,0), then each descriptor's own text
        ' Texte(i,0), then each pair text Texte(i,j). Empty cells are skipped, and each heading is
        ' underlined with dashes sized to it.
        OutputString = ""
        If Texte(0, 0) <> "" Then
            OutputString = OutputString & X_PInfo & ": " & vbNewLine
            ' One dash more than the length of X_PInfo covers the appended colon.
            OutputString = OutputString & StrDup(Len(X_PInfo) + 1, "-") & vbNewLine
            OutputString = OutputString & Texte(0, 0) & vbNewLine & vbNewLine
        End If

        For i = 1 To DesZahl
            If Texte(i, 0) <> "" Then
                OutputString = OutputString & DesName(i) & ": " & vbNewLine
                OutputString = OutputString & StrDup(Len(DesName(i)) + 1, "-") & vbNewLine
                OutputString = OutputString & Texte(i, 0) & vbNewLine & vbNewLine
            End If
        Next i

        For i = 1 To DesZahl
            For j = 1 To DesZahl

                If Texte(i, j) <> "" Then
                    OutputString = OutputString & DesName(i) & " -> " & DesName(j) & ":" & vbNewLine
                    ' The dash count covers both names plus " -> " and ":", five characters in
                    ' all. Example: names A and BC give "A -> BC:", eight characters, which is 1 +
                    ' 2 + 5 dashes.
                    OutputString = OutputString & StrDup(Len(DesName(i)) + Len(DesName(j)) + 5, "-") & vbNewLine
                    OutputString = OutputString & Texte(i, j) & vbNewLine & vbNewLine
                End If
            Next j
        Next i
        frmTxtAusgabe.txtAusgabe.Text = OutputString
    End Sub

    Private Sub mnuProjectInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProjectInfo.Click
        ' The report lists the file name and project text, descriptor and state counts, the number
        ' of configurations, empty sectors, a histogram of impact values, and two pairs of
        ' descriptor lists derived from the empty sectors. DesInfluence(i, j) is True when sector
        ' (i, j) holds only zeros.
        Dim i, j, k, l As Integer
        Dim DesIst(9) As Integer
        Dim ZusNr As Integer, KonfigZahl As Long, FakZusNr As Single
        Dim OutputText, TextZahl, ZahlString As String, SecNullZehl, CIPosZahl(199) As Integer
        ' NewDes, DesEmpty and DesInfluence are sized by DesZahl at run time; index 0 is not used.
        Dim NewDes(DesZahl) As Boolean
        Dim AllIst As Boolean, Ensloesung As Boolean
        Dim DesEmpty(DesZahl) As Boolean
        Dim DesInfluence(DesZahl, DesZahl) As Boolean

        OutputText = vbCrLf
        TextZahl = mnuProjectInfo.Text & OutputText
        TextZahl = TextZahl & StrDup(Len(mnuProjectInfo.Text), "-") & OutputText & OutputText
        TextZahl = TextZahl & X_PInfo_Name & CIMDateiName & OutputText & OutputText

        If Texte(0, 0) <> "" Then
            TextZahl = TextZahl & Texte(0, 0) & OutputText & OutputText
        End If

        TextZahl = TextZahl & X_PInfo_DesZahl & Str(DesZahl) & OutputText

        ' DesIst(n) counts descriptors that have n states, and ZusNr sums all states. ZusZahl
        ' values serve as indexes, so they must lie in 0 to 9, and only 1 to 9 are printed.
        ZusNr = 0
        For i = 1 To 9
            DesIst(i) = 0
        Next i
        For i = 1 To DesZahl
            ZusNr = ZusNr + ZusZahl(i)
            DesIst(ZusZahl(i)) = DesIst(ZusZahl(i)) + 1
        Next i

        TextZahl = TextZahl & X_PInfo_ZusZahl & Str(ZusNr) & OutputText
        For i = 1 To 9
            If DesIst(i) > 0 Then
                TextZahl = TextZahl & X_PInfo_ZusVek_a & Str(i) & X_PInfo_ZusVek_b _
                    & Str(DesIst(i)) & OutputText
            End If
        Next i

        TextZahl = TextZahl & OutputText
        ' FakZusNr sums natural logs, so it holds the log of the product of all state counts.
        ' Above 43.668, about 63 times ln 2, the product would not fit a Long, so Math.Exp gives
        ' it in E format; below that, it is multiplied exactly. Example: ten descriptors with 3
        ' states each give about 10.99, so the exact value 59049 is used.
        FakZusNr = 0
        For i = 1 To DesZahl
            FakZusNr = FakZusNr + Math.Log(ZusZahl(i))
        Next i

        If FakZusNr > 43.668 Then
            TextZahl = TextZahl & X_PInfo_NConfig & Format(Math.Exp(FakZusNr), "E")
        Else

            KonfigZahl = 1
            For i = 1 To DesZahl
                KonfigZahl = KonfigZahl * ZusZahl(i)
            Next i
            ' Str puts a space before a positive number. Dots are inserted from the right, largest
            ' group first, so each cut counts from the end and is not shifted by earlier dots.
            ' Example: 1234567 becomes " 1234567", then " 1.234567" after the millions step and "
            ' 1.234.567" after the thousands step. From a trillion up, the leading digits stay
            ' together, since only three dots are placed.
            ZahlString = Str(KonfigZahl)

            If KonfigZahl >= 1000000000 Then
                ZahlString = Mid(ZahlString, 1, Len(ZahlString) - 9) & "." & Mid(ZahlString, Len(ZahlString) - 8, 9)
            End If
            If KonfigZahl >= 1000000 Then
                ZahlString = Mid(ZahlString, 1, Len(ZahlString) - 6) & "." & Mid(ZahlString, Len(ZahlString) - 5, 6)
            End If
            If KonfigZahl >= 1000 Then
                ZahlString = Mid(ZahlString, 1, Len(ZahlString) - 3) & "." & Mid(ZahlString, Len(ZahlString) - 2, 3)
            End If

            TextZahl = TextZahl & X_PInfo_NConfig & ZahlString & OutputText & OutputText
        End If

        ' For every ordered pair (i, j), with the diagonal only when Diag is set, AllIst starts
        ' True and turns False at the first non-zero impact. Empty sectors are counted and marked
        ' in DesInfluence. Without Diag, DesInfluence(i, i) stays False, but the later loops skip
        ' i = j anyway.
        SecNullZehl = 0
        For i = 1 To DesZahl
            For j = 1 To DesZahl
                If i <> j Or Diag Then
                    AllIst = 1
                    For k = 1 To ZusZahl(i)
                        For l = 1 To ZusZahl(j)
                            If CIM(i, k, j, l) <> 0 Then AllIst = 0
                        Next l
                    Next k
                    If AllIst Then
                        SecNullZehl = SecNullZehl + 1
                        DesInfluence(i, j) = 1
                    Else
                        DesInfluence(i, j) = 0
                    End If
                End If
            Next j
        Next i

        ' ZusNr is reused here as the number of sectors examined: DesZahl * (DesZahl - 1), plus
        ' DesZahl with Diag. For example, 5 descriptors give 20, or 25 with Diag. With one
        ' descriptor and no Diag it is 0, and the percentage below is then shown as zero.
        ZusNr = DesZahl * (DesZahl - 1)
        If Diag Then ZusNr = ZusNr + DesZahl

        TextZahl = TextZahl & Str(SecNullZehl) & X_PInfo_EmptySec_a _
            & Str(ZusNr) & X_PInfo_EmptySec_b & Format(If(ZusNr > 0, SecNullZehl / ZusNr, 0), "Percent") _
            & X_PInfo_EmptySec_c & OutputText & OutputText

        SecNullZehl = 0
        ' The histogram covers the same sectors as above. A value v with absolute value below 100
        ' is counted at index 100 + v, so -3 lands at 97 and 3 at 103; all larger magnitudes go to
        ' index 0. SecNullZehl now counts every cell examined.
        For i = 0 To 199
            CIPosZahl(i) = 0
        Next i

        For i = 1 To DesZahl
            For j = 1 To DesZahl
                If i <> j Or Diag Then
                    For k = 1 To ZusZahl(i)
                        For l = 1 To ZusZahl(j)
                            SecNullZehl = SecNullZehl + 1
                            If Math.Abs(CIM(i, k, j, l)) < 100 Then
                                CIPosZahl(100 + CIM(i, k, j, l)) = CIPosZahl(100 + CIM(i, k, j, l)) + 1
                            Else
                                CIPosZahl(0) = CIPosZahl(0) + 1
                            End If
                        Next l
                    Next k
                End If
            Next j
        Next i

        TextZahl = TextZahl & X_PInfo_CI_a & Str(SecNullZehl) & X_PInfo_CI_b _
            & OutputText

        ' Each percentage divides by the cell total. A bucket is printed only when its count is
        ' above 0, which implies at least one cell was counted, so the divisor is never zero
        ' there.
        For i = -99 To 99
            If CIPosZahl(100 + i) > 0 Then
                TextZahl = TextZahl & "  " & Str(CIPosZahl(100 + i)) & X_PInfo_CI_c _
                    & Format(CIPosZahl(100 + i) / SecNullZehl, "Percent") & X_PInfo_CI_d _
                    & Str(i) & OutputText
            End If
        Next i

        If CIPosZahl(0) > 0 Then
            TextZahl = TextZahl & "  " & Str(CIPosZahl(0)) & X_PInfo_CI_c _
                & Format(CIPosZahl(0) / SecNullZehl, "Percent") & X_PInfo_CI_e _
                & OutputText
        End If

        TextZahl = TextZahl & OutputText

        SecNullZehl = 0

        ' A descriptor is listed when every sector (j, i) with j not equal to i is empty, meaning
        ' column i is zero off the diagonal. With a single descriptor the inner test never runs,
        ' so that descriptor is listed.
        For i = 1 To DesZahl
            AllIst = 1
            For j = 1 To DesZahl
                If i <> j Then
                    If DesInfluence(j, i) = 0 Then AllIst = 0
                End If
            Next j
            NewDes(i) = AllIst
            If AllIst Then SecNullZehl = SecNullZehl + 1
        Next i

        If SecNullZehl = 0 Then
            TextZahl = TextZahl & X_PInfo_ADes_a & OutputText
        Else
            TextZahl = TextZahl & X_PInfo_ADes_b & OutputText
            For i = 1 To DesZahl
                If NewDes(i) Then
                    TextZahl = TextZahl & "  " & DesName(i) & OutputText
                End If
            Next i
        End If

        For i = 1 To DesZahl
            DesEmpty(i) = NewDes(i)
        Next i

        ' Starting from the listed descriptors, each pass marks any unmarked i whose non-empty
        ' sectors (j, i) all come from marked descriptors. Passes repeat until one marks nothing,
        ' so there are at most DesZahl + 1 passes. Example with three descriptors where only (1,
        ' 2) and (2, 3) are non-empty: start with {1}; the first pass marks 2, then 3 because 2 is
        ' now marked; the second pass adds nothing. ZusNr ends at 3, above 1, so 2 and 3 are
        ' listed under X_PInfo_ADes_c.
        ZusNr = SecNullZehl
        Do
            Ensloesung = 1
            For i = 1 To DesZahl
                If DesEmpty(i) = 0 Then
                    AllIst = 1
                    For j = 1 To DesZahl
                        If i <> j Then
                            If DesEmpty(j) = 0 And (DesInfluence(j, i) = False) Then
                                AllIst = 0
                            End If
                        End If
                    Next j
                    If AllIst Then
                        Ensloesung = 0
                        DesEmpty(i) = 1
                        ZusNr = ZusNr + 1
                    End If
                End If
            Next i
        Loop Until Ensloesung

        If ZusNr > SecNullZehl Then
            TextZahl = TextZahl & X_PInfo_ADes_c & OutputText
            For i = 1 To DesZahl
                If DesEmpty(i) And NewDes(i) = 0 Then
                    TextZahl = TextZahl & "  " & DesName(i) & OutputText
                End If
            Next i
        End If

        TextZahl = TextZahl & OutputText

        ' The same two steps run on rows: a descriptor is listed when every sector (i, j) with j
        ' not equal to i is empty. The closure then adds descriptors whose non-empty sectors (i,
        ' j) lead only to marked descriptors.
        SecNullZehl = 0
        For i = 1 To DesZahl
            AllIst = 1
            For j = 1 To DesZahl
                If i <> j Then
                    If DesInfluence(i, j) = 0 Then AllIst = 0
                End If
            Next j
            NewDes(i) = AllIst
            If AllIst Then SecNullZehl = SecNullZehl + 1
        Next i

        If SecNullZehl = 0 Then
            TextZahl = TextZahl & X_PInfo_PDes_a & OutputText & OutputText
        Else
            TextZahl = TextZahl & X_PInfo_PDes_b & OutputText
            For i = 1 To DesZahl
                If NewDes(i) Then
                    TextZahl = TextZahl & "  " & DesName(i) & OutputText
                End If
            Next i
        End If

        For i = 1 To DesZahl
            DesEmpty(i) = NewDes(i)
        Next i

        ZusNr = SecNullZehl
        Do
            Ensloesung = 1
            For i = 1 To DesZahl
                If DesEmpty(i) = 0 Then
                    AllIst = 1
                    For j = 1 To DesZahl
                        If i <> j Then
                            If DesEmpty(j) = 0 And (DesInfluence(i, j) = False) Then AllIst = 0
                        End If
                    Next j
                    If AllIst Then
                        Ensloesung = 0
                        DesEmpty(i) = 1
                        ZusNr = ZusNr + 1
                    End If
                End If
            Next i
        Loop Until Ensloesung

        If ZusNr > SecNullZehl Then
            TextZahl = TextZahl & X_PInfo_PDes_c & OutputText
            For i = 1 To DesZahl
                If DesEmpty(i) And NewDes(i) = 0 Then
                    TextZahl = TextZahl & "  " & DesName(i) & OutputText
                End If
            Next i
        End If

        ' The finished report is shown read-only with word wrap, replacing any earlier text in
        ' frmTxtAusgabe.
        frmTxtAusgabe.Show()
        frmTxtAusgabe.txtAusgabe.WordWrap = True
        frmTxtAusgabe.Text = mnuProjectInfo.Text
        frmTxtAusgabe.txtAusgabe.ReadOnly = True
        frmTxtAusgabe.txtAusgabe.Text = TextZahl

    End Sub

    Private Sub mnuStandardExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStandardExec.Click
        Standard1()
    End Sub

    Private Sub mnuStandardTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStandardTest.Click
        ' This works like mnuCiBearbeiten but always calls GenCI(True), whatever the design type,
        ' and Standard3 runs after frmEdit is shown.
        ModSave = CimMod
        EditKontext = 1
        GenCI(True)

        frmEdit.Show()
        frmEdit.cmdAuf.Visible = True
        frmEdit.cmdAb.Visible = True
        frmEdit.cmdEnde.Visible = True
        frmEdit.cmdDruck.Visible = True
        CimOpen = True
        Standard3()
    End Sub

    Private Sub mnuEnsDisStdDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnsDisStdDev.Click
        ' After the dispersion routine the ensemble is discarded: CIE shrinks to a 2x2x2x2x2 array
        ' and EnsZahl becomes 0, so later Workbook calls take the single-matrix branch. The
        ' ensemble items are disabled.
        Bearbeiten.CIEnsDis_StdDev()
        If EnsZahl > 0 Then
            ReDim CIE(1, 1, 1, 1, 1)
        End If
        EnsZahl = 0
        mnuDzlSpeichern.Enabled = True
        mnuProjectInfo.Enabled = True
        mnuExport.Enabled = True
        mnuDzlBearbeiten.Enabled = True
        mnuCiBearbeiten.Enabled = True
        mnuCiEnsMit.Enabled = False
        mnuCIEnsDis.Enabled = False
        mnuZusBest.Enabled = False
    End Sub

    Private Sub mnuEnsDisSigns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnsDisSigns.Click
        ' The same cleanup as for the standard-deviation variant follows the sign-based routine.
        CIEnsDis_Signs()
        If EnsZahl > 0 Then
            ReDim CIE(1, 1, 1, 1, 1)
        End If
        EnsZahl = 0
        mnuDzlSpeichern.Enabled = True
        mnuProjectInfo.Enabled = True
        mnuExport.Enabled = True
        mnuDzlBearbeiten.Enabled = True
        mnuCiBearbeiten.Enabled = True
        mnuCiEnsMit.Enabled = False
        mnuCIEnsDis.Enabled = False
        mnuZusBest.Enabled = False
    End Sub

    Private Sub mnuCISector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCISector.Click
        frmCIM.Show()
    End Sub

    Private Sub ToolStripButton2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' This toolbar button opens the sector form, but it is gated by the state of
        ' mnuCiBearbeiten rather than mnuCISector.
        If (mnuBearbeiten.Enabled = True) And (mnuCiBearbeiten.Enabled = True) Then mnuCISector_Click(sender, e)
    End Sub

    Private Sub mnuWorkboolCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' EnsZahl 0 sends the orientation string to Workbook; with an ensemble held, Workbook_Ens
        ' gets the same string.
        If EnsZahl = 0 Then
            Workbook("Column")
        Else
            Workbook_Ens("Column")
        End If
        Exit Sub
    End Sub

    Private Sub mnuWorkbookRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnsZahl = 0 Then
            Workbook("Row")
        Else
            Workbook_Ens("Row")
        End If
        Exit Sub
    End Sub

    Private Sub mnuBookOfReasons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBookOfReasons.Click
        BookOfReasons()
    End Sub

    Private Sub mnuPresentation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPresentation.Click
        ' grpPresenter is hidden before Show, so the presenter opens without that group.
        frmPresenter.grpPresenter.Visible = False
        frmPresenter.Show()
    End Sub

    Private Sub mnuBooksWorkbookColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBooksWorkbookColumns.Click
        ' Same dispatch as mnuWorkboolCol_Click, reached from the Books menu.
        If EnsZahl = 0 Then
            Workbook("Column")
        Else
            Workbook_Ens("Column")
        End If
    End Sub

    Private Sub mnuBooksWorkbookRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBooksWorkbookRows.Click
        If EnsZahl = 0 Then
            Workbook("Row")
        Else
            Workbook_Ens("Row")
        End If
    End Sub

    Private Sub mnuConSelMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSelMan.Click
        frmConSelMan.Show()
    End Sub
End Class
