Imports ScenarioWizard4.My

Public Class SchnitzerTests

    <Fact>
    Public Sub AuswahlBehaeltDasGewichtJedesSzenarios()
        Ui.Run(Sub()
                   Ui.Projekt()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiStatAtt.Enabled = True
                   Haupt.mnuCiStatAtt.PerformClick()
                   ' Weights that tell the scenarios apart (their impact scores), and consistency values
                   ' that the sort turns round: the two picked come out in another order.
                   For i As Integer = 1 To SznZahl0
                       gList0(i) = W0(i)
                       KO0(i) = i
                   Next
                   optSelManDiv = False
                   optSelManNum = True
                   SelManNum = 2
                   ' With optSelManNum set, SelectionManager picks SelManNum = 2 scenarios from
                   ' SznList0.
                   SelectionManager()
                   Assert.Equal({" 2 1 2 2", " 1 2 1 1"}, {SznList(1), SznList(2)})
                   ' Each weight stays with its scenario: 5 with " 2 1 2 2" and 10 with " 1 2 1
                   ' 1", even though their order changed.
                   Assert.Equal({5.0F, 10.0F}, {gList(1), gList(2)})
               End Sub)
    End Sub

    <Fact>
    Public Sub VarianteLoeschenBehaeltDieFarbenDerAnderen()
        Ui.Run(Sub()
                   Ui.Projekt()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuDzlBearbeiten.Enabled = True
                   Haupt.mnuDzlBearbeiten.PerformClick()
                   ' Opening the descriptor editor asks a yes/no question first, which is answered
                   ' Ja here.
                   MyProject.Forms.frmJaNein.cmdJa.PerformClick()
                   Dim Editor = MyProject.Forms.frmDzlEdit
                   ' This is the colour shown for descriptor 1's second variant before the first
                   ' variant is cut.
                   Dim Farbe As Drawing.Color = Editor.grdDzl(2, 1).Style.BackColor
                   Editor.grdDzl.CurrentCell = Editor.grdDzl(1, 1)
                   ' Cutting variant 1 moves the remaining variants up one place, names and
                   ' colours together.
                   Editor.cmdCut.PerformClick()
                   Assert.Equal(2, ZusZahl(1))
                   Assert.Equal("moderates Wachstum", ZusName(1, 1))
                   Assert.Equal({"FFFF00", "FF0000"}, {ZusColor(1, 1), ZusColor(1, 2)})
                   ' The cell that now shows variant 1 keeps the colour it had as variant 2.
                   Assert.Equal(Farbe, Editor.grdDzl(1, 1).Style.BackColor)
                   Editor.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub EnglischerBerichtOhneLeerenDeskriptor()
        Ui.Run(Sub()
                   Ui.Projekt()
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuCiEinzel.Enabled = True
                   Haupt.mnuCiEinzel.PerformClick()
                   ' Energie is forced to "steigend", whose balance in scenario 1 1 1 1 is -1.
                   For i As Integer = 1 To DesZahl
                       ' Every descriptor is set to variant 1 with nothing forced; then only
                       ' descriptor 2 is forced.
                       Wahl(i) = 1
                       ZWahl(i) = 0
                   Next
                   ZWahl(2) = 1
                   ForceFlag = True
                   Try
                       ' The recorder is put into the comment window's browser before the click,
                       ' so it catches the HTML the click writes.
                       Dim Faenger = HtmlFaenger.Einsetzen(MyProject.Forms.frmKomment.webKomment)
                       MyProject.Forms.frmSchritt.cmdKommentar.PerformClick()
                       Assert.Contains("Descriptor 'Wirtschaftswachstum'", Faenger.Html)
                       Assert.DoesNotContain("Descriptor ''", Faenger.Html)
                       ' The Umweltpolitik heading must appear exactly once in the report.
                       Assert.Single(Text.RegularExpressions.Regex.Matches(Faenger.Html, "<b>Descriptor 'Umweltpolitik'"))
                   Finally
                       ForceFlag = False
                       ZWahl(2) = 0
                       MyProject.Forms.frmSchritt.Close()
                       MyProject.Forms.frmKomment.Close()
                   End Try
               End Sub)
    End Sub

End Class
