Imports ScenarioWizard4.My

Public Class StartTests

    <Fact>
    Public Sub HauptfensterKommtMitDerSpracheDerIni()
        ' Ui.Run's first call has already shown frmMain, reading language 2 from the test's ini.
        Ui.Run(Sub()
                   Dim Haupt = MyProject.Forms.frmMain
                   Assert.True(Haupt.Visible)
                   Assert.Equal(2, Sprache)
                   ' Language 2 gives the English menu caption.
                   Assert.Equal("&File", Haupt.mnuDatei.Text)
               End Sub)
    End Sub

End Class
