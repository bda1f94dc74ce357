''' <summary>
''' Shows the scenarios side by side with their descriptor values as an HTML tableau and lets the
''' user reorder it. Load fills the shared grid SzenTab from SznList, one row per scenario, and
''' resets Index to the original descriptor order. Each button permutes rows or columns of SzenTab,
''' calls Tableau and loads the resulting T_Tableau into the browser. Scenarios are found by the
''' original number kept in column 0 and descriptors by searching Index, so both lookups survive any
''' reordering. The title buttons share ScnIdx, so cmdTitel1 must run before cmdTitel2.
''' </summary>
Public Class frmTableau

    ''' <summary>
    ''' Row of SzenTab found by cmdTitel1 and read again by cmdTitel2 to write the edited title
    ''' back.
    ''' </summary>
    Private ScnIdx As Integer 'Ursprungslage der neu Sortierten Szenarios

    Private Sub frmTableau_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Form Closed
        frmSAusgabe.ControlBox = True
        ' When EnsZahl is above zero, titles are kept and the protocol window is not called.
        If EnsZahl > 0 Then Exit Sub

        Dim I As Integer

        For I = 1 To SznZahl
            ' Only titles still equal to the default heading are cleared; Str(I) puts a leading
            ' space before the number, so the text must match that form exactly.
            If SznTitel(I) = X_TableauHeadrow & Str(I) Then SznTitel(I) = ""
        Next I

        Call Protokoll_Fenster()

    End Sub

    Private Sub frmTableau_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim S As Integer
        Dim D As Integer

        ' Row SznZahl + 1 is one row beyond the last scenario and is filled with zeros below.
        ReDim SzenTab(SznZahl + 1, DesZahl)

        ' Titles can only be edited when EnsZahl is zero, which matches the title cleanup done on
        ' close.
        If EnsZahl > 0 Then
            cmdTitel1.Enabled = False
        End If
        txtTitel.Visible = False
        cmdTitel2.Visible = False

        cmdSort.Text = X_frmTableau_Sort
        cmdSave.Text = X_frmSAusgabe_Speichern
        lblSznWahl.Text = X_frmTableau_lblSznWahl
        lblDesWahl.Text = X_frmTableau_lblDesWahl

        ' The same layout is recomputed in Resize, so changes here must be made there too.
        webTableau.Width = Me.Width - 56
        webTableau.Height = Me.Height - 110 - cmdSort.Height
        Dim Temp As Integer = webTableau.Top + webTableau.Height + 14
        lblSznWahl.Top = Temp + 3
        cboSznWahl.Top = Temp + 2
        cmdLeft.Top = Temp
        cmdRight.Top = Temp
        cmdTitel1.Top = Temp
        cmdSort.Top = Temp
        cmdSave.Top = Temp
        lblDesWahl.Top = Temp + 3
        cboDesWahl.Top = Temp + 2
        cmdDown.Top = Temp
        cmdUp.Top = Temp
        For S = 1 To SznZahl
            ' Column 0 holds the scenario's original number, so the row can still be identified
            ' after it has been moved.
            SzenTab(S, 0) = S
            For D = 1 To DesZahl
                ' Descriptor D is read from character 2*D of the list entry: descriptor 1 from
                ' character 2, descriptor 2 from character 4, and so on.
                SzenTab(S, D) = Val(Mid$(SznList(S), 2 * D, 1))
            Next D
        Next S
        For D = 1 To DesZahl
            SzenTab(SznZahl + 1, D) = 0
            ' Index(position) gives the original descriptor number now shown in that column; it
            ' starts as the identity.
            Index(D) = D
        Next D

        For S = 1 To SznZahl ' Combo Sortieren von 1 bis SznZahl
            cboSznWahl.Items.Add(S)
        Next S
        For D = 1 To DesZahl 'Combo deskriptoren einlesen
            cboDesWahl.Items.Add(DesName(D))
        Next D

        Call Tableau()
        webTableau.DocumentText = T_Tableau

        ' The other form's control box stays disabled while the tableau is open and is re-enabled
        ' in FormClosed.
        frmSAusgabe.ControlBox = False  'disable system menu

    End Sub

    Private Sub frmTableau_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        webTableau.Width = Me.Width - 56
        webTableau.Height = Me.Height - 110 - cmdSort.Height
        Dim Temp As Integer = webTableau.Top + webTableau.Height + 14
        lblSznWahl.Top = Temp + 3
        cboSznWahl.Top = Temp + 2
        cmdLeft.Top = Temp
        cmdRight.Top = Temp
        cmdTitel1.Top = Temp
        cmdSort.Top = Temp
        cmdSave.Top = Temp
        lblDesWahl.Top = Temp + 3
        cboDesWahl.Top = Temp + 2
        cmdDown.Top = Temp
        cmdUp.Top = Temp

    End Sub

    Private Sub cmdLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.Click
        Dim Wahl As Integer
        Dim I As Integer
        Dim S As Integer
        Dim D As Integer

        If cboSznWahl.SelectedIndex = -1 Then Exit Sub
        Wahl = cboSznWahl.SelectedItem
        For S = 1 To SznZahl
            If SzenTab(S, 0) = Wahl Then I = S
        Next S
        ' The first row cannot move further left.
        If I = 1 Then Exit Sub
        ' The loop starts at 0 so the original number travels with its row.
        For D = 0 To DesZahl
            Wahl = SzenTab(I, D)
            SzenTab(I, D) = SzenTab(I - 1, D)
            SzenTab(I - 1, D) = Wahl
        Next D
        Call Tableau()
        webTableau.DocumentText = T_Tableau
    End Sub

    Private Sub cmdRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.Click
        Dim Wahl As Integer
        Dim I As Integer
        Dim S As Integer
        Dim D As Integer

        If cboSznWahl.SelectedIndex = -1 Then Exit Sub
        Wahl = cboSznWahl.SelectedItem
        For S = 1 To SznZahl
            If SzenTab(S, 0) = Wahl Then I = S
        Next S
        ' The last scenario row cannot move further right, so row SznZahl + 1 is never swapped in.
        If I = SznZahl Then Exit Sub
        For D = 0 To DesZahl
            Wahl = SzenTab(I, D)
            SzenTab(I, D) = SzenTab(I + 1, D)
            SzenTab(I + 1, D) = Wahl
        Next D
        Call Tableau()
        webTableau.DocumentText = T_Tableau
    End Sub

    Private Sub cmdSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSort.Click
        'Verbesserung durch zufaellige Vertauschung

        Dim S As Integer
        Dim S1 As Integer
        Dim S2 As Integer
        Dim D As Integer
        Dim Hilf As Integer
        Dim Temp As Integer
        Dim Vergleich As Integer
        Dim Durchlauf As Integer

        ' With fewer than three scenarios there is nothing worth sorting.
        If SznZahl < 3 Then Exit Sub

        'Vergleich mit derjenigen Aendern, bei der nur eine Aenderung
        Vergleich = 0
        ' The score counts how often a descriptor value changes between neighbouring rows.
        ' Example: values 1,2,1 for one descriptor give 2 changes; reordered to 1,1,2 they give 1.
        For D = 1 To DesZahl
            For S = 1 To SznZahl - 1
                If SzenTab(S, D) <> SzenTab(S + 1, D) Then Vergleich = Vergleich + 1
            Next S
        Next D

        Randomize() 'Zufallszahlen-Generator initialisieren

        ' Each pass swaps two random rows, keeps the swap if the score does not rise and undoes it
        ' otherwise. S1 may equal S2, which leaves the grid unchanged.
        For Durchlauf = 1 To 300 'Zahl kann verkleinert werden

            ' Rnd lies in [0, 1), so this yields a whole number from 1 to SznZahl.
            S1 = Int(SznZahl * Rnd + 1) 'Random (1 bis SznZahl)
            S2 = Int(SznZahl * Rnd + 1)

            'Vertauschung
            For D = 0 To DesZahl
                Temp = SzenTab(S1, D)
                SzenTab(S1, D) = SzenTab(S2, D)
                SzenTab(S2, D) = Temp
            Next D

            Hilf = 0
            For D = 1 To DesZahl
                For S = 1 To SznZahl - 1
                    If SzenTab(S, D) <> SzenTab(S + 1, D) Then Hilf = Hilf + 1
                Next S
            Next D

            ' A swap that ties the current score is kept, which lets the order drift without
            ' getting worse.
            If Hilf > Vergleich Then
                For D = 0 To DesZahl 'Rueckgaengmachen
                    Temp = SzenTab(S1, D)
                    SzenTab(S1, D) = SzenTab(S2, D)
                    SzenTab(S2, D) = Temp
                Next D
            Else
                Vergleich = Hilf
            End If

        Next

        Call Tableau()
        webTableau.DocumentText = T_Tableau

    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Dim Temp As Integer
        Dim Wahl As Integer
        Dim S As Integer
        Dim D As Integer

        If cboDesWahl.SelectedIndex = -1 Then Exit Sub
        ' The combo lists descriptors in their original order, so SelectedIndex + 1 is the
        ' original descriptor number.
        Temp = cboDesWahl.SelectedIndex + 1
        For D = 1 To DesZahl
            ' Wahl becomes the column where that descriptor currently sits.
            If Index(D) = Temp Then Wahl = D
        Next D
        If Wahl = DesZahl Then Exit Sub
        ' Example: with Index 1,2,3 and descriptor 2 chosen, Wahl is 2 and Index becomes 1,3,2, so
        ' descriptor 2 now shows in column 3.
        Temp = Index(Wahl + 1)
        Index(Wahl + 1) = Index(Wahl)
        Index(Wahl) = Temp
        ' Only scenario rows are swapped; row 0 is never used for descriptors and the extra row is
        ' all zeros.
        For S = 1 To SznZahl
            Temp = SzenTab(S, Wahl)
            SzenTab(S, Wahl) = SzenTab(S, Wahl + 1)
            SzenTab(S, Wahl + 1) = Temp
        Next S
        Call Tableau()
        webTableau.DocumentText = T_Tableau

    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Dim Temp As Integer
        Dim Wahl As Integer
        Dim S As Integer
        Dim D As Integer

        If cboDesWahl.SelectedIndex = -1 Then Exit Sub
        Temp = cboDesWahl.SelectedIndex + 1
        For D = 1 To DesZahl
            If Index(D) = Temp Then Wahl = D
        Next D
        ' The first column cannot move further up.
        If Wahl = 1 Then Exit Sub
        Temp = Index(Wahl - 1)
        Index(Wahl - 1) = Index(Wahl)
        Index(Wahl) = Temp
        For S = 1 To SznZahl
            Temp = SzenTab(S, Wahl)
            SzenTab(S, Wahl) = SzenTab(S, Wahl - 1)
            SzenTab(S, Wahl - 1) = Temp
        Next S
        Call Tableau()
        webTableau.DocumentText = T_Tableau
    End Sub

    Private Sub cmdTitel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTitel1.Click
        Dim Temp As Integer
        Dim S As Integer

        If cboSznWahl.SelectedIndex = -1 Then Exit Sub
        txtTitel.Visible = True
        cmdTitel2.Visible = True
        ' Centres the title box and its confirm button, which are hidden again by cmdTitel2.
        txtTitel.Left = (Me.Width - 350) / 2
        cmdTitel2.Left = txtTitel.Left + txtTitel.Width + 10
        Temp = cboSznWahl.SelectedItem
        For S = 1 To SznZahl
            If SzenTab(S, 0) = Temp Then ScnIdx = S
        Next S
        ' SzenTab(ScnIdx, 0) is the selected original number, so titles are stored by original
        ' scenario number, not by row.
        txtTitel.Text = SznTitel(SzenTab(ScnIdx, 0))
        txtTitel.Focus()
    End Sub

    Private Sub cmdTitel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTitel2.Click
        ' Uses the ScnIdx set by cmdTitel1.
        SznTitel(SzenTab(ScnIdx, 0)) = txtTitel.Text
        txtTitel.Visible = False
        cmdTitel2.Visible = False
        Call Tableau()
        webTableau.DocumentText = T_Tableau

    End Sub

    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Opens the form as a child window of the main MDI form.
        Me.MdiParent = frmMain
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        On Error GoTo L0
        dlgFileSave.FileName = ""
        dlgFileSave.Filter = "htm-Files|*.htm"
        dlgFileSave.FilterIndex = 1
        dlgFileSave.Title = "Save tableau"
        ' Cancelling the dialog writes nothing.
        If dlgFileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim fn As Integer = FreeFile()
        FileOpen(fn, dlgFileSave.FileName, OpenMode.Output)
        ' Print writes the HTML as it is, without adding a line end.
        Print(fn, webTableau.DocumentText)
        FileClose(fn)
        Exit Sub

L0:
        ' Any error while opening or writing the file shows the save-error message and closes the
        ' file number.
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)
        FileClose(fn)
        Exit Sub

    End Sub

End Class
