' A form that shows text in a fixed-width text box and can print it. On load it sizes itself from
' frmMain, sets its captions and disables two frmMain menu items, which closing the form enables
' again. The print button copies the text into DruckString and starts a print job. PrintDocument
' then raises PrintPage once per page: each call draws as much of DruckString as fits, cuts that
' part off and sets HasMorePages. The print font size depends on the longest DesName entry plus
' the longest ZusName entry.
Imports System.Drawing.Printing

Friend Class frmAusgabe

    ''' <summary>
    ''' Assigned as DruckDokument's default page settings before each print dialog is shown.
    ''' </summary>
    Dim DruckseitenSettings As New PageSettings
    ''' <summary>
    ''' Text not yet printed, shared by cmdDruck_Click and the PrintPage handler; it gets shorter
    ''' with each page and holds the full text again after the last page.
    ''' </summary>
    Dim DruckString As String

#Region " Handles "

    ''' <summary>
    ''' Runs however the form is closed, including the title-bar close box, so the menus disabled in
    ''' Load are always enabled again here and SznZahl is reset to 0.
    ''' </summary>
    Private Sub frmAusgabe_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.mnuKonsStat.Enabled = True
        frmMain.mnuProfilAnaP.Enabled = True
        SznZahl = 0
    End Sub

    Private Sub frmAusgabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A fixed-width font keeps column-aligned output lined up.
        txtAusgabe.Font = New Font("Courier New", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' Form becomes 80% of frmMain's size. With frmMain at 1000x800, this gives 800x640 with
        ' Left 100 and Top 40.
        Me.Size = New Size(0.8 * frmMain.Size.Width, 0.8 * frmMain.Height)
        Me.Left = 0.1 * frmMain.Size.Width
        Me.Top = 0.05 * frmMain.Height

        ' Same layout as frmAusgabe_Resize; change both together.
        txtAusgabe.Width = Me.Width - 50
        txtAusgabe.Left = 20
        txtAusgabe.Height = Me.Height - 105 - cmdExit.Height
        txtAusgabe.Top = 30

        ' With a width of 840, cmdExit.Left is 200 and cmdDruck.Left is 520. Both buttons sit 12
        ' pixels below the text box.
        cmdExit.Left = (Me.Width - 240) / 3
        cmdExit.Top = txtAusgabe.Top + txtAusgabe.Height + 12
        cmdDruck.Left = (Me.Width - 240) * 2 / 3 + 120
        cmdDruck.Top = txtAusgabe.Top + txtAusgabe.Height + 12

        Me.Text = Variable.X_frmAusgabe
        cmdDruck.Text = Variable.X_frmAusgabe_cmdDruck
        cmdExit.Text = Variable.X_frmAusgabe_cmdExit

        ' These menu items stay disabled while this form is open.
        frmMain.mnuKonsStat.Enabled = False
        frmMain.mnuProfilAnaP.Enabled = False

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' frmAusgabe ist zu schließen
        Me.Close()
        frmMain.mnuKonsStat.Enabled = True
        frmMain.mnuProfilAnaP.Enabled = True
    End Sub

    Private Sub cmdDruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDruck.Click
        Try
            ' Errors from the dialog or from printing are shown in a message box instead of being
            ' left unhandled.
            Dim zprintdlg As PrintDialog = New PrintDialog()
            Dim ergebnis As DialogResult
            DruckDokument.DefaultPageSettings = DruckseitenSettings
            ' Refilled before every job, because PrintPage consumes DruckString page by page.
            DruckString = txtAusgabe.Text
            zprintdlg.Document = DruckDokument
            ergebnis = zprintdlg.ShowDialog
            If ergebnis = DialogResult.OK Then
                ' Print raises DruckDokument_PrintPage for each page until HasMorePages is False.
                DruckDokument.PrinterSettings = zprintdlg.PrinterSettings
                DruckDokument.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Printer Error")
        End Try
    End Sub

#End Region


    Private Sub DruckDokument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles DruckDokument.PrintPage

        Dim SchriftZeichen, ZeichenL, Kompnenten, Zustand, AusgabeL As Integer
        Dim ZeichenZahl, ZeilenZahl As Integer

        Dim Druckfont As Font
        Dim DruckFeld As RectangleF
        Dim DruckRaum As SizeF
        Dim Textfolge As String
        Dim dasformat As New StringFormat

        'Das Desisgn der Druckseite wird festgelegt
        'Die Länge des längsten Komponentenbegriffs wird festgelegt
        AusgabeL = 0
        ' Arrays are read from index 1. If DesZahl is 0, both loops are skipped and AusgabeL
        ' becomes 2.
        For Kompnenten = 1 To DesZahl
            If Len(DesName(Kompnenten)) > AusgabeL Then AusgabeL = Len(DesName(Kompnenten))
        Next Kompnenten

        'Die Länge des längsten Zustandsbegriffs wird festgelegt
        ZeichenL = 0
        For Kompnenten = 1 To DesZahl
            For Zustand = 1 To ZusZahl(Kompnenten)
                If Len(ZusName(Kompnenten, Zustand)) > ZeichenL Then ZeichenL = Len(ZusName(Kompnenten, Zustand))
            Next Zustand
        Next Kompnenten


        ' Zahl der Zeichen in einer Druckzeile wird festgelegt
        AusgabeL = AusgabeL + ZeichenL + 2

        ' Schriftgröße wird festgelegt
        SchriftZeichen = 10
        ' Later checks override earlier ones, so the thresholds must stay in ascending order. For
        ' example, a line length of 95 passes the 80 and 88 checks and fails 100, which gives 8
        ' pt.
        If AusgabeL > 80 Then SchriftZeichen = 9
        If AusgabeL > 88 Then SchriftZeichen = 8
        If AusgabeL > 100 Then SchriftZeichen = 7
        If AusgabeL > 114 Then SchriftZeichen = 6
        If AusgabeL > 133 Then SchriftZeichen = 5

        ' Schrift für Drucker
        Druckfont = New Font("Courier New", SchriftZeichen)

        'Druckfeld wird festgelegt
        DruckFeld = New RectangleF( _
         e.MarginBounds.Left, _
         e.MarginBounds.Top, _
         e.MarginBounds.Width, _
         e.MarginBounds.Height _
        )

        ' Raum für die Ausgabe auf der Seite wird festgelegt
        DruckRaum = New SizeF( _
         e.MarginBounds.Width, _
         e.MarginBounds.Height - _
          Druckfont.GetHeight(e.Graphics) _
        )

        ' Textformat wird festgelegt
        dasformat.Trimming = StringTrimming.Word

        ' Formatieren der Daten
        e.Graphics.MeasureString( _
            DruckString, _
            Druckfont, _
            DruckRaum, _
            dasformat, _
            ZeichenZahl, _
            ZeilenZahl _
            )

        ' Aufsetzen einer Zeichenfolge 
        Textfolge = DruckString.Substring(0, ZeichenZahl)

        ' Formatiertes Ergebnis auf Papier übertragen
        e.Graphics.DrawString( _
            Textfolge, _
            Druckfont, _
            Brushes.Black, _
            DruckFeld, _
            dasformat _
            )

        ' MeasureString gave ZeichenZahl, the number of characters that fit in DruckRaum with word
        ' trimming; DruckRaum is one line shorter than the margin area. That prefix was drawn into
        ' DruckFeld.
        Druckfont.Dispose()
        dasformat.Dispose()

        ' Steuerung des Seitenumbruch
        If ZeichenZahl < DruckString.Length Then
            ' Rest der Ausgabe für die Folgeseite
            DruckString = DruckString.Substring(ZeichenZahl)
            ' For example, with 5000 characters of which 3000 fit, the last 2000 remain and
            ' PrintPage runs again.
            e.HasMorePages = True
        Else
            ' Ausgabe zu Ende - Alle ausgegeben
            e.HasMorePages = False
            ' Restores the full text so DruckString starts complete for the next job.
            DruckString = txtAusgabe.Text
        End If

    End Sub

    ''' <summary>
    ''' Repeats the layout from Load so the text box and buttons follow the form's new size.
    ''' </summary>
    Private Sub frmAusgabe_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        txtAusgabe.Width = Me.Width - 50
        txtAusgabe.Left = 20
        txtAusgabe.Height = Me.Height - 105 - cmdExit.Height
        txtAusgabe.Top = 30
        cmdExit.Left = (Me.Width - 240) / 3
        cmdExit.Top = txtAusgabe.Top + txtAusgabe.Height + 12
        cmdDruck.Left = (Me.Width - 240) * 2 / 3 + 120
        cmdDruck.Top = txtAusgabe.Top + txtAusgabe.Height + 12
    End Sub


End Class
