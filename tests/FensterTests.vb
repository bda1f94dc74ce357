Imports ScenarioWizard4.My

Public Class FensterTests

    <Fact>
    Public Sub SukzessionsprotokollZeigtJedenSchritt()
        Ui.Run(Sub()
                   ' Ui.Projekt loads project A, which MatrixA in DateiOptionenTests also uses.
                   Ui.Projekt()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiEinzel.Enabled = True
                   Haupt.mnuCiEinzel.PerformClick()
                   Dim Schritt = MyProject.Forms.frmSchritt
                   ' The protocol window is opened before the step so it is already listening when
                   ' the step writes.
                   Schritt.cmdProt.PerformClick()
                   Dim Protokoll = MyProject.Forms.frmSukProt
                   Assert.True(Protokoll.Visible)
                   Schritt.cmdTest.PerformClick()
                   ' The first step shows up numbered as 001, and the window holds exactly the
                   ' SukProt text.
                   Assert.Contains("001  ", Protokoll.txtSukProt.Text)
                   Assert.Equal(SukProt, Protokoll.txtSukProt.Text)
                   Schritt.Close()
                   ' Closing the step window clears SukProtFlag and disposes the protocol window
                   ' it opened.
                   Assert.False(SukProtFlag)
                   Assert.True(Protokoll.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub DoppelklickListetDiePfadeDerZelle()
        Ui.Run(Sub()
                   Ui.Projekt()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiBearbeiten.Enabled = True
                   Haupt.mnuCiBearbeiten.PerformClick()
                   Dim Edit = MyProject.Forms.frmEdit
                   ' Row 3 is Wachstum's first variant (hoch), column 5 Energie's first (steigend).
                   Edit.grdEdit.CurrentCell = Edit.grdEdit(5, 3)
                   ' OnMouseDoubleClick is protected, so Ui.Klicken invokes it on the grid.
                   Ui.Klicken(Edit.grdEdit, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                   Dim Pfade As String = MyProject.Forms.frmPathways.txtTexte.Text
                   ' The path is listed with the product of its two impacts, -1 * -3.
                   Assert.Contains("Wachstum_hoch -> Politik_streng -> Energie_steigend (-1*-3)", Pfade)
                   Assert.DoesNotContain("Technik_mittel", Pfade)
                   ' With empty lines dropped, exactly four lines remain, and no path runs through
                   ' Technik_mittel.
                   Assert.Equal(4, Pfade.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Length)
                   Dim Fenster = MyProject.Forms.frmPathways
                   Ui.EditorSchliessen(Edit)
                   ' Closing the editor disposes the pathways window it opened.
                   Assert.True(Fenster.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub MeinSzenarioZeigtDieBilanzDesFokus()
        Ui.Run(Sub()
                   Ui.Projekt()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuPresentation.Enabled = True
                   Haupt.mnuPresentation.PerformClick()
                   Dim Presenter = MyProject.Forms.frmPresenter
                   Presenter.cmdMyScenario.PerformClick()
                   ' Focus on Energie: with every variant 1 its balance is 3 + 0 - 3 - 1.
                   Zeigen(Presenter.lblControl(2))
                   Assert.Equal("X", Presenter.lblControl(2).Text)
                   Assert.Equal("-1", Presenter.lblBalance.Text)
                   ' Both labels are taller than one line of their font, so their text wraps
                   ' instead of being cut off.
                   Assert.True(Presenter.lblBalance.Height > Presenter.lblBalance.Font.Height)
                   Assert.True(Presenter.lblCheck.Height > Presenter.lblCheck.Font.Height)
                   ' The "?" of Wachstum opens the comment on Wachstum -> Energie.
                   Zeigen(Presenter.lblControl(1))
                   Dim Kommentar = MyProject.Forms.frmPresCom
                   Assert.Equal(Texte(1, 2), Kommentar.txtComment.Text)
                   Assert.Equal("Wachstum -> Energie", Kommentar.Text)
                   Presenter.Close()
                   ' Closing the presenter disposes the comment window opened from it.
                   Assert.True(Kommentar.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>Clicks a label the presenter made, with the mouse on it: its handlers read the position.</summary>
    Private Shared Sub Zeigen(ByVal Ziel As Label)
        ' Integer division picks the label's middle, for example x 22 on a label 45 pixels wide;
        ' PointToScreen turns that into screen coordinates for the cursor.
        Ui.Zeigen(Ziel.PointToScreen(New Drawing.Point(Ziel.Width \ 2, Ziel.Height \ 2)))
        Ui.Klicken(Ziel, "OnClick", EventArgs.Empty)
    End Sub

End Class
