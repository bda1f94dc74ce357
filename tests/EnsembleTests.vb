Imports ScenarioWizard4.My

Public Class EnsembleTests

    Private Shared Function Loesung(ByVal N As String) As String()
        ' The ensemble solution dialog takes the minimum member count in txtNmin; the list is
        ' sorted so the asserts do not depend on the order of the output.
        Dim Dialog = MyProject.Forms.frmOptEnsLoe
        Dialog.Show()
        Dialog.txtNmin.Text = N
        Dialog.cmdOK.PerformClick()
        Return SznList.Skip(1).Take(SznZahl).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub EnsembleListetSzenarienFuerMindestensNminMitglieder()
        Ui.Run(Sub()
                   Dim Laden = MyProject.Forms.frmEnsLad
                   Laden.Show()
                   ' Pointing dirList at the test data folder fills filList; each file is then
                   ' selected by name and added with cmdZu.
                   Laden.dirList.Path = IO.Path.GetDirectoryName(Ui.Daten("projekt_a.scw"))
                   Assert.Contains("projekt_b.scw", Laden.filList.Items.Cast(Of String))
                   For Each Datei As String In {"projekt_a.scw", "projekt_b.scw"}
                       Laden.filList.FileName = Datei
                       Laden.cmdZu.PerformClick()
                   Next
                   Laden.cmdOK.PerformClick()
                   Assert.Equal(2, EnsZahl)
                   ' With an ensemble loaded, the analysis menu opens the ensemble solution
                   ' dialog.
                   MyProject.Forms.frmMain.mnuCiStatAtt.PerformClick()
                   Assert.True(MyProject.Forms.frmOptEnsLoe.Visible)
                   ' With a minimum of 2, " 2 1 2 2" drops out because only one member has it;
                   ' with 1, all three scenarios are listed.
                   Assert.Equal({" 1 2 1 1", " 3 2 2 3"}, Loesung("2"))
                   Assert.Equal({" 1 2 1 1", " 2 1 2 2", " 3 2 2 3"}, Loesung("1"))
                   ' Closing the tableau gives the output window its close box back and keeps the ensemble's output.
                   Dim Ausgabe = MyProject.Forms.frmSAusgabe
                   Dim Text As String = Ausgabe.txtAusgabe.Text
                   Ausgabe.cmdTableau.PerformClick()
                   MyProject.Forms.frmTableau.Close()
                   Assert.True(Ausgabe.ControlBox)
                   Assert.Equal(Text, Ausgabe.txtAusgabe.Text)
               End Sub)
    End Sub

End Class
