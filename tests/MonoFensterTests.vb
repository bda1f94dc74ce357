Imports ScenarioWizard4.My

Public Class MonoFensterTests

    <Fact>
    Public Sub NeuerDeskriptorNimmtEinenNamen()
        Ui.Run(Sub()
                   ' EnsZahl is cleared so an ensemble an earlier test loaded (EnsembleTests
                   ' leaves it at 2) is not in effect.
                   EnsZahl = 0
                   DZLLaden(Ui.Daten("projekt.dzl"))
                   MyProject.Forms.frmMain.mnuDzlBearbeiten.Enabled = True
                   MyProject.Forms.frmMain.mnuDzlBearbeiten.PerformClick()
                   Dim Editor = MyProject.Forms.frmDzlEdit
                   ' Row 5 comes after the four descriptors, and cmdNeu adds a fifth one there.
                   Editor.grdDzl.CurrentCell = Editor.grdDzl(0, 5)
                   Editor.cmdNeu.PerformClick()
                   Assert.Equal(5, DesZahl)
                   Editor.grdDzl.CurrentCell = Editor.grdDzl(0, 5)
                   ' BeginEdit returns True only if the cell actually entered edit mode, so the
                   ' new row must be editable.
                   Assert.True(Editor.grdDzl.BeginEdit(True))
                   Editor.grdDzl.EditingControl.Text = "Neu"
                   Editor.grdDzl.EndEdit()
                   Assert.Equal("Neu", Editor.grdDzl(0, 5).Value)
                   Editor.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub FilterFensterIstBreitUndStelltDieListeWiederHer()
        Ui.Run(Sub()
                   Ui.Projekt()
                   MyProject.Forms.frmSAusgabe.Close()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiStatAtt.Enabled = True
                   Haupt.mnuCiStatAtt.PerformClick()
                   Assert.Equal(3, SznZahl)
                   MyProject.Forms.frmSAusgabe.cmdFilter.PerformClick()
                   Dim Filter = MyProject.Forms.frmZusbest
                   ' Layout happens asynchronously, so Ui.WartenBis waits until the grid is wider
                   ' than its first two columns together.
                   Assert.True(Ui.WartenBis(Function() Filter.grdZus.Width > Filter.grdZus.Columns(0).Width + Filter.grdZus.Columns(1).Width))
                   ' Row 2 is "moderates Wachstum": only " 2 1 2 2" has it.
                   Filter.grdZus.CurrentCell = Filter.grdZus(1, 2)
                   ' OnCellClick is protected, so it is called through reflection, like a click on
                   ' that cell.
                   GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                       .Invoke(Filter.grdZus, {New DataGridViewCellEventArgs(1, 2)})
                   Assert.Equal(1, SznZahl)
                   Filter.Close()
                   ' Closing the filter brings back all three scenarios, leaves FilterContext at 1
                   ' and leaves ForceFlag off.
                   Assert.Equal(3, SznZahl)
                   Assert.Equal(1, FilterContext)
                   Assert.False(ForceFlag)
                   MyProject.Forms.frmSAusgabe.Close()
               End Sub)
    End Sub

End Class
