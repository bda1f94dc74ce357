''' <summary>
''' Loads a project file, a descriptor list and a file of the wrong kind into the program's shared
''' state, then checks what each load leaves behind. The first test reads a project full of edge
''' cases (commas, semicolons, an ampersand, an empty variant name, a multi-line comment). It then
''' saves that project again, and the saved file must match the original line for line. The second
''' test loads a descriptor list over an open project and expects an empty matrix sized to the list.
''' The third test gives a descriptor list to the project loader and expects two messages and the
''' earlier project kept unchanged.
''' </summary>
Public Class LadenTests

    <Fact>
    Public Sub ProjektDateiGibtAllesWiederWieGespeichert()
        Ui.Run(Sub()
                   ScwLaden(Ui.Daten("projekt_grenzfall.scw"))
                   Assert.True(DZLOpen)
                   Assert.True(CIMFlag)
                   Assert.Equal(4, DesZahl)
                   Assert.Equal("Wirtschaftswachstum, real", DesName(1))
                   Assert.Equal("Technik", DesNameK(4))
                   Assert.Equal(New Integer() {3, 2, 2, 3}, {ZusZahl(1), ZusZahl(2), ZusZahl(3), ZusZahl(4)})
                   Assert.Equal("steigende Preise, stark", ZusName(2, 1))
                   Assert.Equal("&locker", ZusNameK(3, 2))
                   Assert.True(ZusName(4, 4) = "")
                   Assert.Equal("0A0800", ZusColor(4, 3))
                   Assert.Equal(3, ZusZahlM)
                   Assert.Equal(-3, CIM(1, 1, 2, 2))
                   Assert.Equal(-2, CIM(4, 3, 1, 1))
                   ' Removing every CR and then turning each LF into CRLF makes the comparison
                   ' independent of the line endings the file used.
                   Assert.Equal("Zeile 1 des Projektkommentars" & vbCrLf & "Zeile 2, mit Komma" & vbCrLf, Texte(0, 0).Replace(vbCr, "").Replace(vbLf, vbCrLf))
                   Assert.Equal("#1: Nachfrageeffekt", Texte(1, 2))
                   Assert.Equal("Grenzfall: Text, mit Komma; und Semikolon", Texte(3, 4))
                   Assert.Equal("projekt_grenzfall.scw", CIMDateiName)
                   Assert.True(EssayFlag)

                   Dim Kopie As String = IO.Path.Combine(CurDir(), "projekt_grenzfall.scw")
                   ' The copy is written under the same file name in the current folder.
                   ScwSpeichern(Kopie)
                   Assert.Equal(IO.File.ReadAllLines(Ui.Daten("projekt_grenzfall.scw")), IO.File.ReadAllLines(Kopie))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeskriptorListeGibtLeereMatrix()
        Ui.Run(Sub()
                   ScwLaden(Ui.Daten("projekt_a.scw"))
                   DZLLaden(Ui.Daten("projekt.dzl"))
                   Assert.True(DZLOpen)
                   Assert.False(CIMFlag)
                   Assert.Equal(4, DesZahl)
                   Assert.Equal("langsamer Fortschritt", ZusName(4, 3))
                   Assert.Equal("FFFFFF", ZusColor(1, 1))
                   Assert.Equal("", CIMDateiName)
                   Assert.Equal(0, CIM.Cast(Of Integer).Count(Function(v) v <> 0))
                   ' The bounds show four descriptors and at most three variants, so indices start
                   ' at 1.
                   Assert.Equal(New Integer() {4, 3, 4, 3}, {CIM.GetUpperBound(0), CIM.GetUpperBound(1), CIM.GetUpperBound(2), CIM.GetUpperBound(3)})
                   ' Loading a list clears the pair comments as well.
                   Assert.Equal("", Texte(1, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub FalscheSignaturBehaeltDasProjekt()
        Ui.Run(Sub()
                   ScwLaden(Ui.Daten("projekt_a.scw"))
                   Dim Vorher As Integer = Ui.Meldungen
                   ScwLaden(Ui.Daten("projekt.dzl"))
                   Assert.False(DZLOpen)
                   Assert.Equal(2, Ui.Meldungen - Vorher)
                   Assert.Equal(4, DesZahl)
                   Assert.Equal(3, CIM(1, 1, 2, 1))
                   Assert.Equal("projekt_a.scw", CIMDateiName)
               End Sub)
    End Sub

End Class
