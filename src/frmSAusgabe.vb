' Shows a block of text output in a resizable MDI child of the main window, with buttons that act
' on the whole text or on one entry chosen by number. Load lays out the controls, sets the
' captions and switches several main-menu items. FormClosed switches those items back and closes
' helper forms this window opened. The entry buttons all read a number from txtSznNr, check it
' against SznZahl and decode SznList(n) by taking one digit at each even position. Printing copies
' the text into DruckString, and the PrintPage handler uses it up page by page.
Option Explicit On

Imports System.Drawing.Printing

Friend Class frmSAusgabe

    ''' <summary>
    ''' Assigned as the print document's default page settings each time printing starts.
    ''' </summary>
    Dim DruckseitenSettings As New PageSettings

    ''' <summary>
    ''' Text still waiting to be printed. It is filled from txtAusgabe when printing starts,
    ''' shortened by each printed page and reset to the full text after the last page.
    ''' </summary>
    Dim DruckString As String

    ''' <summary>
    ''' Makes the form an MDI child of frmMain and shows the main window, so creating this form also
    ''' brings up its parent.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Das Formular wird als MDI-Kindfenster des Hauptfensters angezeigt.
        Me.MdiParent = My.Forms.frmMain

        ' Hauptfenster anzeigen
        My.Forms.frmMain.Show()

    End Sub

    ''' <summary>
    ''' Undoes what Load changed: the entry count goes back to zero and the menu items get the
    ''' opposite of the states Load gave them. mnuConSelMan is disabled whatever its state was.
    ''' </summary>
    Private Sub frmSAusgabe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Marker záros
        SznZahl = 0

        ' Sichtbarkeit und Funktionalität ausgewählter Menüpunkte zurücksetzen
        My.Forms.frmMain.mnuKorrelationen.Enabled = False
        My.Forms.frmMain.mnuBookOfReasons.Enabled = False
        My.Forms.frmMain.mnuConSelMan.Enabled = False
        My.Forms.frmMain.mnuKonsStat.Enabled = True
        My.Forms.frmMain.mnuProfilAnaP.Enabled = True

        If My.Forms.frmConSelMan.Visible Then
            My.Forms.frmConSelMan.Close()
        End If

        ' The filter form is closed only if it was opened from this window, which cmdFilter_Click
        ' marks by setting FilterContext to 2.
        If My.Forms.frmZusbest.Visible And FilterContext = 2 Then
            My.Forms.frmZusbest.Close()
        End If

    End Sub
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Größe ändern
        Dim vFaktY As Integer

        ' A fixed-width font at size SGrad keeps column-aligned text aligned.
        txtAusgabe.Font = New Font("Courier New", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' Width is fixed at 1000 and height is 80 percent of the main window; the Double result
        ' becomes an Integer on assignment.
        Me.Size = New Size(1000, 0.8 * My.Forms.frmMain.Height)

        ' Centres the form within 90 percent of the main window's width; a 1600-wide main window
        ' gives (1440 - 1000) \ 2 = 220.
        Me.Left = (0.9 * My.Forms.frmMain.Size.Width - Me.Width) \ 2
        Me.Top = 0.05 * My.Forms.frmMain.Height

        txtAusgabe.Width = Me.Width - 50
        txtAusgabe.Left = 20
        ' The text box fills the form apart from a 30-pixel top band and room at the bottom for
        ' one row of buttons, which are placed 10 pixels below it.
        txtAusgabe.Height = Me.Height - 103 - cmdStatistik.Height
        txtAusgabe.Top = 30

        vFaktY = txtAusgabe.Top + txtAusgabe.Height + 10
        cmdStatistik.Top = vFaktY
        cmdFilter.Top = vFaktY
        cmdDrucken.Top = vFaktY
        cmdSpeichern.Top = vFaktY
        cmdTableau.Top = vFaktY
        grpAnalyse.Top = vFaktY - 7

        ' Buttons sit at one-seventh steps of the form width, shifted left by 105. With a width of
        ' 1000 the first lands at 142.9 - 105, rounded to 38, and the second at 181.
        cmdStatistik.Left = (Me.Width / 7) - 105
        cmdFilter.Left = (Me.Width * 2 / 7) - 105
        cmdDrucken.Left = (Me.Width * 3 / 7) - 105
        cmdSpeichern.Left = (Me.Width * 4 / 7) - 105
        cmdTableau.Left = (Me.Width * 5 / 7) - 105
        grpAnalyse.Left = (Me.Width * 6 / 7) - 105

        Me.Text = X_frmSAusgabe
        cmdDrucken.Text = X_frmSAusgabe_Drucken
        cmdSA.Text = X_frmSAusgabe_SA
        cmdLT.Text = X_frmSAusgabe_LT
        cmdKom.Text = X_frmSAusgabe_Ko
        cmdSpeichern.Text = X_frmSAusgabe_Speichern
        cmdFilter.Text = Trim(X_Filter_frm)
        cmdStatistik.Text = X_frmSAusgabe_Statistik
        cmdTableau.Text = X_frmSAusgabe_Tableau

        'cmdLT nicht aktivieren, wenn Ausgabe von Drittanbietern
        '(z.B. R-Konsole) kommt
        If OptAus3 Then
            cmdLT.Enabled = False
        Else
            cmdLT.Enabled = True
        End If

        If EnsZahl > 0 Then
            cmdSA.Enabled = False
            cmdLT.Enabled = True
            cmdKom.Enabled = False
            cmdFilter.Enabled = False
        End If

        ' Sichtbarkeit und Funktionalität ausgewählter Menüpunkte ändern
        My.Forms.frmMain.mnuKorrelationen.Enabled = True
        My.Forms.frmMain.mnuBookOfReasons.Enabled = True
        My.Forms.frmMain.mnuKonsStat.Enabled = False
        My.Forms.frmMain.mnuProfilAnaP.Enabled = False

        ' mnuConSelMan is enabled only when EnsZahl is zero; FormClosed disables it again.
        If EnsZahl = 0 Then
            My.Forms.frmMain.mnuConSelMan.Enabled = True
        End If
    End Sub
    Private Sub cmdSpeichern_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        ' Any error while the dialog is shown or while saving jumps to Fehler and shows the
        ' Speicherfehler message instead of throwing.
        On Error GoTo Fehler

        My.Forms.frmMain.dlgFileSave.FileName = ""
        My.Forms.frmMain.dlgFileSave.Filter = SLMFilter
        My.Forms.frmMain.dlgFileSave.FilterIndex = 1
        My.Forms.frmMain.dlgFileSave.Title = X_SaveSLM
        ' Whatever file name the dialog holds after it closes is handed to SLMSpeichern and
        ' written back to the dialog afterwards.
        My.Forms.frmMain.dlgFileSave.ShowDialog()
        Dim key As String = My.Forms.frmMain.dlgFileSave.FileName
        Call SLMSpeichern(key)
        My.Forms.frmMain.dlgFileSave.FileName = key

        Exit Sub

Fehler:
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)

    End Sub
    Private Sub cmdFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFilter.Click

        If My.Forms.frmZusbest.Visible = True Then
            My.Forms.frmZusbest.Close()
        End If

        ' FilterContext 2 ties the filter form to this window; FormClosed uses this value to
        ' decide whether to close it.
        FilterContext = 2
        My.Forms.frmZusbest.Show()
        My.Forms.frmZusbest.Text = Trim(X_Filter_frm)
        ForceFlag = False

    End Sub
    Private Sub cmdSA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSA.Click
        Dim i, n As Integer

        ' Val gives 0 for empty or non-numeric input, so such input fails the 1 to SznZahl range
        ' check and nothing happens.
        n = CInt(Val(txtSznNr.Text))
        If n < 1 Or n > SznZahl Then Exit Sub

        WahlFlag = True
        ' One character is taken at each even position: for SznList(n) = " 1 3 2" and DesZahl = 3,
        ' Wahl becomes 1, 3, 2.
        For i = 1 To DesZahl
            Wahl(i) = CInt(Val(Mid(SznList(n), 2 * i, 1)))
        Next i

        ' WahlFlag is True only while GenSchritt runs and frmSchritt is shown again. The flag is
        ' cleared at the end.
        My.Forms.frmSchritt.Visible = False
        GenSchritt()
        My.Forms.frmSchritt.Show()
        My.Forms.frmSchritt.Visible = True

        WahlFlag = False
    End Sub
    Private Sub cmdStatistik_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatistik.Click
        My.Forms.frmOptEnsStat.Show()
    End Sub

    Private Sub cmdDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrucken.Click

        Try
            Dim dlgdrucken As New PrintDialog()
            Dim res As DialogResult

            ' Seite des aktuellen Druckers holen und zuweisen
            DruckDokument.DefaultPageSettings = DruckseitenSettings

            ' Ausgabe in Gobalvariable zwischenspeichern
            DruckString = txtAusgabe.Text

            ' The dialog edits the settings of DruckDokument. The chosen printer is copied back to
            ' the document only when the user confirms.
            dlgdrucken.Document = DruckDokument

            res = dlgdrucken.ShowDialog()

            ' Ausgabe starten
            If res = DialogResult.OK Then

                DruckDokument.PrinterSettings = dlgdrucken.PrinterSettings

                ' Print raises PrintPage once per page for as long as the handler sets
                ' HasMorePages to True.
                DruckDokument.Print()

            End If

        Catch Ex As Exception
            ' Any exception from the dialog or from printing is reported in a message box rather
            ' than thrown.
            MessageBox.Show(Ex.Message, "Printer error")
        End Try

    End Sub
    ''' <summary>
    ''' Prints one page of DruckString per call. The font size comes from the longest DesName plus
    ''' the longest ZusName, the same width cmdLT uses for its rules.
    ''' </summary>
    Private Sub DruckDokument_PrintPage_1(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles DruckDokument.PrintPage

        ' Schriften bestimmen
        Dim objarial10 As Font

        Dim objrectangle As RectangleF

        ' formatierte Ausgabe: soweit drucken , bis das Ende des Ausgabetextes sichtbar wird
        Dim objstrformat As New System.Drawing.StringFormat

        ' variable Zeichenketten
        Dim schrift As String

        Dim objsize As SizeF
        Dim schriftgr As Integer

        Dim MaxDes, MaxZus, i, j, LaengeHD As Integer

        MaxDes = 0
        For i = 1 To DesZahl
            If Len(DesName(i)) > MaxDes Then
                MaxDes = Len(DesName(i))
            End If
        Next i

        MaxZus = 0
        For i = 1 To DesZahl
            For j = 1 To ZusZahl(i)
                If Len(ZusName(i, j)) > MaxZus Then
                    MaxZus = Len(ZusName(i, j))
                End If
            Next j
        Next i

        ' LaengeHD is the longest DesName length plus the longest ZusName length plus 2.
        LaengeHD = MaxDes + MaxZus + 2

        ' Schriftgröße dynamisch an Textbreite anpassen
        schriftgr = 10
        ' The thresholds are checked in ascending order, so the last one passed sets the size. For
        ' example, longest names of 30 and 60 give 92, which passes 80 and 88 but not 100, so 8
        ' points are used.
        If LaengeHD > 80 Then
            schriftgr = 9
        End If
        If LaengeHD > 88 Then
            schriftgr = 8
        End If
        If LaengeHD > 100 Then
            schriftgr = 7
        End If
        If LaengeHD > 114 Then
            schriftgr = 6
        End If
        If LaengeHD > 133 Then
            schriftgr = 5
        End If

        ' Schrift für die Ausgabe festlegen
        objarial10 = New Font("Courier New", schriftgr)

        ' Druckrechteck DefaultEinstellungen
        objrectangle = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)

        ' Maximalgroesse für Rechteck, in das der Text gespoolt wird. Rest wird an MarginBounds angezeigt.
        objsize = New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - objarial10.GetHeight(e.Graphics))

        ' Sicherstellen, dass kein Wort abgeschnitten wird, wenn die Seitenhöhe ausgenutzt wird.
        objstrformat.Trimming = StringTrimming.Word

        ' Despite its name, LinesRead receives the number of characters that fit, which is why it
        ' serves as a substring length below.
        Dim LinesRead As Integer
        ' Variable for the number of lines that fit on the page
        Dim LinesFilled As Integer
        ' Ausgabe Text; LinesRead: passende Zeichen; LinesFilled: gefüllte Zeilen
        e.Graphics.MeasureString(DruckString, objarial10, objsize, objstrformat, LinesRead, LinesFilled)

        ' Wenn das für die gefüllte Seite ermittelte Ende kleiner ist als das Ende des Texts
        ' ist der übergebene Text nicht dargestellt. Deshalb wird der Rest über Bool-Werte retourniert.
        schrift = DruckString.Substring(0, LinesRead)

        ' Only the measured part is drawn, into the full margin rectangle. It was measured one
        ' line short of that height, so it fits with space to spare.
        e.Graphics.DrawString(schrift, objarial10, Brushes.Black, objrectangle, objstrformat)
        objarial10.Dispose()
        objstrformat.Dispose()

        ' If characters remain, the rest is kept for the next call. Otherwise the full text is
        ' restored so a later print starts from the beginning.
        If LinesRead < DruckString.Length Then
            DruckString = DruckString.Substring(LinesRead)
            ' Mehr als eine Seite drucken
            e.HasMorePages = True
        Else
            ' Keine Seite nachdrucken
            e.HasMorePages = False
            DruckString = txtAusgabe.Text
        End If

    End Sub
    ''' <summary>
    ''' Builds a plain-text report of entry m and shows it in frmTxtAusgabe. Names are padded to the
    ''' widest DesName and widest ZusName so the values line up. The rules above and below are that
    ''' combined width plus 2.
    ''' </summary>
    Private Sub cmdLT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLT.Click
        Dim j, k, l, m As Integer
        Dim LaengeDes, LaengeZus As Integer
        Dim HelpName, HelpList, HelpTri As String

        m = CInt(Val(txtSznNr.Text))
        If m < 1 Or m > SznZahl Then Exit Sub

        LaengeDes = 0
        For j = 1 To DesZahl
            If Len(DesName(j)) > LaengeDes Then
                LaengeDes = Len(DesName(j))
            End If
        Next j

        LaengeZus = 0
        For j = 1 To DesZahl
            For k = 1 To ZusZahl(j)
                If Len(ZusName(j, k)) > LaengeZus Then
                    LaengeZus = Len(ZusName(j, k))
                End If
            Next k
        Next j

        HelpTri = ""
        HelpList = ""
        For k = 1 To (LaengeDes + LaengeZus + 2)
            HelpTri = HelpTri + "="
            HelpList = HelpList + "-"
        Next k

        ' Str puts a leading space before non-negative numbers, which separates the number from
        ' the caption text.
        HelpName = X_frmSAusgabe_Proto9 + Str(m) + vbCrLf
        If SznTitel(m) <> "" Then
            HelpName = HelpName + X_frmSAusgabe_Proto9a + SznTitel(m) + vbCrLf
        End If

        ' The extra header lines appear only when EnsZahl is zero. The Proto10 line also needs
        ' OptWeight above 1, and the Proto16 line needs Imax above 0.
        If (OptWeight > 1) And (EnsZahl = 0) Then
            HelpName = HelpName + X_frmSAusgabe_Proto10 + Str(gList(m)) + vbCrLf
        End If
        If EnsZahl = 0 Then HelpName = HelpName + X_frmSAusgabe_Proto11 + Str(KO(m)) + vbCrLf

        If (Imax > 0) And (EnsZahl = 0) Then
            HelpName = HelpName + X_frmSAusgabe_Proto16 + Str(NIK(m)) + vbCrLf
        End If

        If EnsZahl = 0 Then
            HelpName = HelpName + X_frmSAusgabe_Proto12 + Str(W(m)) + vbCrLf
        End If

        HelpName = HelpName + HelpList + vbCrLf
        For j = 1 To DesZahl
            HelpList = DesName(j)
            If Len(HelpList) > LaengeDes Then HelpList = Mid(HelpList, 1, LaengeDes)
            ' Padding example: with LaengeDes 8, a DesName of length 5 gets 3 spaces, so every
            ' colon falls in column 9.
            Do While Len(HelpList) < LaengeDes : HelpList = HelpList + " " : Loop
            HelpName = HelpName + HelpList + ": "
            ' The digit at position 2*j of SznList(m) picks which ZusName of the j-th group is
            ' printed.
            l = CInt(Val(Mid(SznList(m), (2 * j), 1)))
            HelpList = ZusName(j, l)
            If Len(HelpList) > LaengeZus Then HelpList = Mid(HelpList, 1, LaengeZus)
            Do While Len(HelpList) < LaengeZus : HelpList = HelpList + " " : Loop
            HelpName = HelpName + HelpList + " "
            HelpName = HelpName + vbCrLf
        Next j

        HelpName = HelpName + HelpTri + vbCrLf
        HelpName = HelpName + vbCrLf

        ' The form is shown before its text is set, and the report replaces any earlier text
        ' there.
        My.Forms.frmTxtAusgabe.Show()
        My.Forms.frmTxtAusgabe.txtAusgabe.Text = HelpName
    End Sub

    Private Sub cmdKom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKom.Click

        Dim i, n As Integer

        n = CInt(Val(txtSznNr.Text))
        If n < 1 Or n > SznZahl Then Exit Sub

        WahlFlag = True
        For i = 1 To DesZahl
            Wahl(i) = CInt(Val(Mid(SznList(n), 2 * i, 1)))
        Next i

        ' Wahl is filled as in cmdSA_Click. Then the comment routine matching Variable.Sprache 1,
        ' 2 or 3 is called. Any other value shows frmKomment without calling one, and WahlFlag is
        ' left set.
        My.Forms.frmKomment.Show()
        Select Case Variable.Sprache
            Case 1
                Call Kommentar_dt()
            Case 2
                Call Kommentar_en()
            Case 3
                Call Kommentar_es()
        End Select

    End Sub

    Private Sub cmdTableau_Click(sender As System.Object, e As System.EventArgs) Handles cmdTableau.Click
        My.Forms.frmTableau.Show()
    End Sub

    ''' <summary>
    ''' Repeats the Load layout. The button columns are recomputed only for widths above 800, so a
    ''' narrower form keeps their last positions.
    ''' </summary>
    Private Sub frmSAusgabe_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        Dim vFaktY As Integer

        txtAusgabe.Width = Me.Width - 50
        txtAusgabe.Left = 20
        txtAusgabe.Height = Me.Height - 103 - cmdStatistik.Height
        txtAusgabe.Top = 30

        vFaktY = txtAusgabe.Top + txtAusgabe.Height + 10
        cmdStatistik.Top = vFaktY
        cmdFilter.Top = vFaktY
        cmdDrucken.Top = vFaktY
        cmdSpeichern.Top = vFaktY
        cmdTableau.Top = vFaktY
        grpAnalyse.Top = vFaktY - 7

        If Me.Width > 800 Then
            cmdStatistik.Left = (Me.Width / 7) - 105
            cmdFilter.Left = (Me.Width * 2 / 7) - 105
            cmdDrucken.Left = (Me.Width * 3 / 7) - 105
            cmdSpeichern.Left = (Me.Width * 4 / 7) - 105
            cmdTableau.Left = (Me.Width * 5 / 7) - 105
            grpAnalyse.Left = (Me.Width * 6 / 7) - 105
        End If
    End Sub
End Class
