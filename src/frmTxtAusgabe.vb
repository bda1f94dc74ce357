''' <summary>
''' Shows a block of text in a window sized to the main form and prints it over as many pages as
''' needed. Load and Resize lay out the text box and the two buttons in the same way, and Load also
''' scales the window and sets the captions. A print click copies the box text into DruckString,
''' shows a print dialog and starts printing. PrintPage then draws as much of DruckString as fits on
''' the page, removes that part and asks for another page, and resets DruckString once nothing is
''' left. The print font size is chosen from the longest DesName and ZusName lengths.
''' </summary>
Friend Class frmTxtAusgabe
    Inherits System.Windows.Forms.Form

    ' Deklariert die System.Drawing.Printing.PageSettings Instanzen
    Private DruckseitenSettings As New System.Drawing.Printing.PageSettings
    ''' <summary>
    ''' Text still to print: the whole box text when a print starts, shortened by each printed page,
    ''' and set back to the whole text after the last page.
    ''' </summary>
    Private DruckString As String

    Sub New()

        InitializeComponent()

        Me.MdiParent = frmMain
        'damit die MdiChild offen ist, wenn die main geöffnet ist.
        frmMain.Show()

    End Sub

    Private Sub frmTxtAusgabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtAusgabe.Font = New Font("Courier New", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)) '7
        ' The window takes 80% of the main window's width and height and is offset by 10% of that
        ' width and 5% of that height; e.g. a 1000×800 main window gives 800×640 at left 100, top
        ' 40.
        Me.Size = New Size(0.8 * frmMain.Size.Width, 0.8 * frmMain.Height)
        Me.Left = 0.1 * frmMain.Size.Width
        Me.Top = 0.05 * frmMain.Height
        txtAusgabe.Width = Me.Width - 50 '565
        txtAusgabe.Left = 20
        ' The box height leaves room below for the buttons, which sit 12 units under the box's
        ' bottom edge.
        txtAusgabe.Height = Me.Height - 105 - cmdExit.Height '588
        txtAusgabe.Top = 30
        ' The buttons share the width less 240: cmdExit at one third, cmdDruck at two thirds plus
        ' 120; e.g. width 660 puts them at 140 and 400.
        cmdExit.Left = (Me.Width - 240) / 3 '140
        cmdExit.Top = txtAusgabe.Top + txtAusgabe.Height + 12 '660
        cmdDruck.Left = (Me.Width - 240) * 2 / 3 + 120 '390
        cmdDruck.Top = txtAusgabe.Top + txtAusgabe.Height + 12 '660

        Me.Text = X_frmAusgabe
        cmdDruck.Text = X_frmAusgabe_cmdDruck 'X_frm.._cmdDruck
        cmdExit.Text = X_frmAusgabe_cmdExit 'X_frm.._cmdExit

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

    Private Sub cmdDruck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDruck.Click

        Try
            Dim PrintDialog1 As New PrintDialog
            Dim DiagAntw As DialogResult

            ' The stored page settings go to the document before the dialog opens; the printer
            ' chosen in the dialog is copied over only when the dialog returns OK.
            DruckDokument.DefaultPageSettings = DruckseitenSettings
            DruckString = txtAusgabe.Text
            PrintDialog1.Document = DruckDokument
            DiagAntw = PrintDialog1.ShowDialog()

            'Wenn das Dialogfeld mit OK geschlossen wird, dann soll gedruckt werden
            If DiagAntw = DialogResult.OK Then
                DruckDokument.PrinterSettings = PrintDialog1.PrinterSettings
                ' Print raises PrintPage once per page until HasMorePages is False; any exception
                ' from the dialog or from printing ends up in the message box.
                DruckDokument.Print()
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Printer Error")
        End Try

    End Sub

    Private Sub DruckDokument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles DruckDokument.PrintPage

        'Deklariert Integerwerte
        Dim IntB, IntF, IntG, IntH, IntI, IntJ As Integer
        Dim DruckFormat As New StringFormat
        Dim SizeF As SizeF
        Dim FontF As Font
        Dim RectF As RectangleF
        Dim AbschnittString As String = ""
        Dim ZeichenZahl, ReiheZahl As Integer

        ' IntH becomes the longest DesName and IntJ the longest ZusName over all groups; IntI,
        ' their sum plus 2, is the expected line width that sets the font size.
        IntH = 0
        For IntF = 1 To DesZahl
            If Len(DesName(IntF)) > IntH Then IntH = Len(DesName(IntF))
        Next
        IntJ = 0
        For IntF = 1 To DesZahl
            For IntG = 1 To ZusZahl(IntF)
                If Len(ZusName(IntF, IntG)) > IntJ Then IntJ = Len(ZusName(IntF, IntG))
            Next
        Next
        IntI = IntH + IntJ + 2
        IntB = 10
        'Schriftgröße bestimmen
        If IntI > 80 Then IntB = 9
        If IntI > 88 Then IntB = 8
        If IntI > 100 Then IntB = 7
        If IntI > 114 Then IntB = 6
        If IntI > 133 Then IntB = 5
        FontF = New Font("Courier New", IntB)
        '================================================
        '== Bestimmung des Druckrands
        '================================================
        RectF = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)
        ' The measuring area is one font line shorter than the margin box, so the characters
        ' counted as fitting leave a line of space at the bottom.
        SizeF = New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - FontF.GetHeight(e.Graphics))
        'Damit entgegen dem Default "Cut Word" alle Wörter gedruckt werden 
        DruckFormat.Trimming = StringTrimming.Word
        'Textgröße und -menge am Feld anpassen 
        e.Graphics.MeasureString(DruckString, FontF, SizeF, DruckFormat, ZeichenZahl, ReiheZahl)
        ' MeasureString set ZeichenZahl to the number of characters that fit with word trimming;
        ' exactly that many are cut off and drawn on this page.
        AbschnittString = DruckString.Substring(0, ZeichenZahl)
        e.Graphics.DrawString(AbschnittString, FontF, Brushes.Black, RectF, DruckFormat)
        '================================================
        '== Wenn noch weitere Zeilen vorhanden sind.
        '================================================
        If ZeichenZahl < DruckString.Length Then
            ' Prüft, ob noch Zeichen vorhanden sind
            DruckString = DruckString.Substring(ZeichenZahl)
            ' Neue Seite
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Restoring the full text lets a later print run start from the beginning again.
            DruckString = txtAusgabe.Text
        End If
        ' A new font and format are built for every page, so both are disposed at the end of each
        ' page.
        FontF.Dispose()
        DruckFormat.Dispose()
    End Sub

    ''' <summary>
    ''' Repeats the layout from Load so the box and the buttons follow the window size.
    ''' </summary>
    Private Sub frmAusgabe_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        txtAusgabe.Width = Me.Width - 50 '565
        txtAusgabe.Left = 20
        txtAusgabe.Height = Me.Height - 105 - cmdExit.Height '588
        txtAusgabe.Top = 30
        cmdExit.Left = (Me.Width - 240) / 3 '140
        cmdExit.Top = txtAusgabe.Top + txtAusgabe.Height + 12 '660
        cmdDruck.Left = (Me.Width - 240) * 2 / 3 + 120 '390
        cmdDruck.Top = txtAusgabe.Top + txtAusgabe.Height + 12 '660

    End Sub

End Class
