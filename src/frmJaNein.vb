' A shared yes/no dialog whose question and actions all depend on the global JaNein code, which
' must be set before the form is shown. Activated picks the text for that code and sizes the form
' around the label and both buttons. cmdJa runs the confirmed action for the same code, while
' cmdNein acts only for codes 3 and 4; both then close the form.
Option Strict Off
Option Explicit On

Friend Class frmJaNein

    Private Sub frmJaNein_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Codes 4 and 8 share a text, as do 5 and 9. A code outside 1 to 14 leaves the label's
        ' previous text.
        Select Case JaNein
            Case 1
                If CimMod Or DzlMod Then
                    lblText.Text = X_Warn + X_Ende
                Else
                    lblText.Text = X_Ende
                End If
            Case 2
                lblText.Text = X_Standard_msg2
            Case 3
                lblText.Text = X_DzlEdit_msg1
            Case 4
                lblText.Text = X_CimEnde
            Case 5
                lblText.Text = X_WarnCim
            Case 6
                lblText.Text = X_WarnDzl
            Case 7
                lblText.Text = X_WarnDzlCim
            Case 8
                lblText.Text = X_CimEnde
            Case 9
                lblText.Text = X_WarnCim
            Case 10 ' Reset der CI-Kommentare
                lblText.Text = X_ResetComment
            Case 11 ' Beim Zurücksetzen der Konstellationsinformationen
                lblText.Text = X_ResetCI
            Case 12 ' Beim ScW-Import
                lblText.Text = X_ResetScW
            Case 13 ' Beim ScW laden
                lblText.Text = X_WarnScw
            Case 14 ' Beim Zufallsmodus
                lblText.Text = X_WarnZufall
        End Select
        cmdJa.Text = X_Ja
        cmdNein.Text = X_Nein
        lblText.Left = ((Me.Width - lblText.Width) / 2)
        lblText.Top = 20
        cmdJa.Top = lblText.Height + 40
        cmdJa.Left = Me.Width / 2 - 90
        cmdNein.Top = lblText.Height + 40
        cmdNein.Left = Me.Width / 2 + 20
        ' The width is the label's left margin plus the rightmost edge. Example: a 400 form and a
        ' 200 label give Left 100, and cmdNein.Left = 220. With a 75-wide button, the maximum of
        ' 300 and 295 is 300, so the width stays 100+300 = 400.
        Me.Width = lblText.Left + System.Math.Max((lblText.Left + lblText.Width), (cmdNein.Left + cmdNein.Width))
        ' The form height leaves room for two more button heights below the buttons.
        Me.Height = cmdJa.Top + 3 * cmdJa.Height
    End Sub
    Private Sub cmdJa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdJa.Click
        Dim StatVar As Integer
        Dim I, J, K, L As Integer
        Select Case JaNein
            Case 1 ' Programm beenden
                ' Code 1 writes the current Sprache value to ScenarioWizard.ini in the working
                ' directory, overwriting that file, before End stops the program.
                StatVar = FreeFile()
                FileOpen(StatVar, "ScenarioWizard.ini", OpenMode.Output)
                Print(StatVar, Sprache)
                FileClose(StatVar)
                ' Closed message boxes still name frmMain as owner, and when End stops the program
                ' their finalizers would lay out frmMain after its toolbar images are gone.
                frmMain.SuspendLayout()
                End
            Case 2 ' neue Standardmatrix generieren
                Standard2()
            Case 3 ' Daten an DzlEdit übergeben
                frmMain.mnuZusBest.Enabled = True
                frmDzlEdit.Show()
            Case 4 ' CI-Modus verlassen, das Close-Ereignis behandelt die Frage
                ' CimOpen is cleared before frmEdit.Close, so the close handling already sees the
                ' new value.
                CimOpen = False
                frmEdit.Close()
            Case 5 ' neue Daten laden während CIM-Modus
                frmMain.CimLadenPro()
            Case 6 ' neue Daten laden während DZL-Modus
                frmMain.DzlLadenPro()
            Case 7 ' neue Daten laden während CI- und DZL-Modus
                frmMain.Import_Post()
            Case 8 ' wurde vorher schon gemacht
            Case 9 ' neue Daten laden während CIM-Modus
                frmEnsLad.Show()
            Case 10 ' Reset der CI-Kommtare
                ' Code 10 clears every comment text, including row and column 0. Code 11 below
                ' starts its loops at 1.
                For I = 0 To DesZahl
                    For J = 0 To DesZahl
                        Texte(I, J) = ""
                    Next J
                Next I
            Case 11 ' Beim Zurücksetzen der Konstellationsinformationen
                ' The inner bounds come from ZusZahl for each descriptor, so only the cells in use
                ' are zeroed.
                For I = 1 To DesZahl
                    For J = 1 To ZusZahl(I)
                        For K = 1 To DesZahl
                            For L = 1 To ZusZahl(K)
                                CIM(I, J, K, L) = 0
                            Next L
                        Next K
                    Next J
                Next I
                CIMFlag = False
            Case 12 ' Beim ScW-Import
                ResetScW()
            Case 13 ' neue Daten laden während SCW-Modus
                frmMain.ScwLadenPro()
            Case 14 ' Neue Zufallsmatrix erzeugen
                ' The menu items are switched first, with mnuZufall disabled, and then the random
                ' matrix is generated.
                frmMain.mnuZufall.Enabled = False
                frmMain.mnuZusBest.Enabled = True
                frmMain.mnuDzlBearbeiten.Enabled = True
                frmMain.mnuCiStandard.Enabled = True
                frmMain.mnuFaktor.Enabled = True
                frmMain.mnuTransponieren.Enabled = True
                frmMain.mnuCiStatAtt.Enabled = True
                frmMain.mnuSystemGrid.Enabled = True
                frmMain.mnuProfilAnaP.Enabled = True
                frmMain.mnuCiEinzel.Enabled = True
                frmMain.mnuKonsStat.Enabled = True
                Bearbeiten.Zufallsmatrix()
        End Select
        ' Except for code 1, which has already ended the program, every path closes the dialog
        ' here.
        Me.Close()
    End Sub

    Private Sub cmdNein_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNein.Click
        Dim I, J, K, L As Integer
        ' Refusing code 3 zeroes CIM and Texte for all descriptor pairs from 1 upward, leaving
        ' Texte(I, 0) intact. It then re-enables the comments menu and EssayFlag if any Texte(I,
        ' 0) is non-empty, and still opens frmDzlEdit.
        If JaNein = 3 Then
            For I = 1 To DesZahl
                For K = 1 To DesZahl
                    For J = 1 To ZusZahl(I)
                        For L = 1 To ZusZahl(K)
                            CIM(I, J, K, L) = 0
                        Next L
                    Next J
                    Texte(I, K) = ""
                Next K
            Next I
            EssayFlag = False
            frmMain.mnuKommentareZeigen.Enabled = False
            For I = 1 To DesZahl
                If Texte(I, 0) <> "" Then
                    frmMain.mnuKommentareZeigen.Enabled = True
                    EssayFlag = True
                End If
            Next I
            CIMFlag = False
            frmDzlEdit.Show()
        End If
        ' Refusing code 4 disables the four main menus of frmMain.
        If JaNein = 4 Then
            frmMain.mnuDatei.Enabled = False
            frmMain.mnuBearbeiten.Enabled = False
            frmMain.mnuAuswertung.Enabled = False
            frmMain.mnuOptionen.Enabled = False
        End If
        Me.Close()
    End Sub
	
    Private Sub frmJaNein_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Focus returns to frmKomment whenever it is still visible.
        If frmKomment.Visible = True Then frmKomment.Focus()
    End Sub
End Class
