Imports System.Drawing
Imports System.Text.RegularExpressions
Imports ScenarioWizard4.My

''' <summary>
''' One test per job of the Analyse, Books and Presenter menus, on projekt_a.scw. Its consistent
''' scenarios are " 1 2 1 1" (consistency 2, total impact score 10), " 2 1 2 2" (1, 5) and
''' " 3 2 2 3" (2, 9).
''' </summary>
Public Class AuswertungTests

    ''' <summary>
    ''' Row k holds the variant names of scenario k, in the order the summary lists the scenarios.
    ''' Each digit of a scenario code picks one descriptor's variant, so the 2 of the second
    ''' descriptor in " 1 2 1 1" and " 3 2 2 3" is "stabile Preise", and its 1 in " 2 1 2 2" is
    ''' "steigende Preise".
    ''' </summary>
    Private Shared ReadOnly Varianten As String()() = {
        New String() {"hohes Wachstum", "stabile Preise", "strenge Regulierung", "schneller Fortschritt"},
        New String() {"moderates Wachstum", "steigende Preise", "lockere Regulierung", "mittlerer Fortschritt"},
        New String() {"Stagnation", "stabile Preise", "lockere Regulierung", "langsamer Fortschritt"}}

    ''' <summary>The tableau's cells, variant and column span, as both tableaus draw them for the three scenarios.</summary>
    Private Shared ReadOnly TableauZellen As String() = {
        "hohes Wachstum 1", "moderates Wachstum 1", "Stagnation 1", "stabile Preise 1", "steigende Preise 1",
        "stabile Preise 1", "strenge Regulierung 1", "lockere Regulierung 2", "schneller Fortschritt 1",
        "mittlerer Fortschritt 1", "langsamer Fortschritt 1"}

    ''' <summary>
    ''' The tests share the program's module state, so each one starts here. Both result windows are
    ''' closed, ZWahl is cleared for every descriptor, and OptWeight and the flags after it go back
    ''' to their starting values, because tests such as the weighted and cycle runs change them.
    ''' </summary>
    Private Shared Sub Projekt()
        MyProject.Forms.frmSAusgabe.Close()
        MyProject.Forms.frmAusgabe.Close()
        Ui.Projekt()
        For i As Integer = 1 To DesZahl
            ZWahl(i) = 0
        Next
        OptWeight = 1 : CycleFlag = False : Imax = 0 : KonFlag = False : WahlFlag = False
    End Sub

    ''' <summary>Loads the project and lists its consistent scenarios as Analyse › Consistent scenarios does.</summary>
    Private Shared Function Szenarien() As frmSAusgabe
        Projekt()
        ' The item is enabled first because PerformClick raises no Click on a disabled menu item.
        ' Every menu click in this class follows the same pattern.
        MyProject.Forms.frmMain.mnuCiStatAtt.Enabled = True
        MyProject.Forms.frmMain.mnuCiStatAtt.PerformClick()
        ' The caller gets the default frmSAusgabe instance, the result window that this click
        ' fills.
        Return MyProject.Forms.frmSAusgabe
    End Function

    ''' <summary>The lines of each section of an output text that starts with Marke.</summary>
    Private Shared Function Bloecke(ByVal Text As String, ByVal Marke As String) As String()()
        Return Text.Replace(vbCr, "").Split({Marke}, StringSplitOptions.None).Skip(1) _
            .Select(Function(b) b.Split(CChar(vbLf)).Select(Function(z) z.TrimEnd()).ToArray()).ToArray()
    End Function

    Private Shared Sub Szenario(ByVal Block As String(), ByVal KO As Integer, ByVal W As Integer, ByVal Namen As String())
        ' Str gives a positive number a leading blank. The expected line for 2 is therefore
        ' "Consistency value :  2" with two blanks, while -2 (the saved scenario in the presenter
        ' test) gets one.
        Assert.Contains("Consistency value : " & Str(KO), Block)
        Assert.Contains("Total impact score: " & Str(W), Block)
        For i As Integer = 1 To DesZahl
            ' Names are padded to 27 characters, the length of "Technologischer Fortschritt", so
            ' the colons line up. Namen is zero-based while descriptors count from 1.
            Assert.Contains(DesName(i).PadRight(27) & ": " & Namen(i - 1), Block)
        Next
    End Sub

    ''' <summary>The cells of a grid row right of the label column, trimmed and joined by "|".</summary>
    Private Shared Function Zeile(ByVal Gitter As DataGridView, ByVal Reihe As Integer) As String
        ' Column 0 holds the row label and is left out. An empty cell adds nothing between its
        ' bars, so the blank separator columns between descriptors show as "||".
        Return String.Join("|", Enumerable.Range(1, Gitter.ColumnCount - 1).Select(Function(c) Trim(CStr(Gitter(c, Reihe).Value))))
    End Function

    Private Shared Function Zellen(ByVal Html As String) As String()
        ' Group 2 is the cell text after the first "label:<br>" and group 1 its column span. This
        ' gives entries such as "lockere Regulierung 2", where the neighbouring scenarios 2 and 3
        ' share a variant and the cell is merged; "stabile Preise" stays two cells of span 1
        ' because scenarios 1 and 3 are not neighbours.
        Return Regex.Matches(Html, "colspan=(\d+)>[^<:]+:<br>([^<]+)</td>").Cast(Of Match)() _
            .Select(Function(m) m.Groups(2).Value & " " & m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub KonsistenteSzenarienMitKonsistenzWirkungUndZyklen()
        Ui.Run(Sub()
                   Try
                       Dim Ausgabe = Szenarien()
                       ' Both passes expect the same three scenarios with the same consistency and
                       ' impact scores. Only the weighted pass also checks index 1 of each block
                       ' for the weight.
                       For Each Gewichtet As Boolean In {False, True}
                           If Gewichtet Then
                               ' Attractor weights run StatAttraktoren: succession from every start.
                               OptWeight = 3
                               MyProject.Forms.frmMain.mnuCiStatAtt.PerformClick()
                           End If
                           Dim B = Bloecke(Ausgabe.txtAusgabe.Text, "Scenario No.")
                           Assert.Equal(3, B.Length)
                           For k As Integer = 0 To 2
                               ' The block index k picks both expected scores. For example, k = 1
                               ' expects consistency 1 and impact score 5 for " 2 1 2 2".
                               Szenario(B(k), {2, 1, 2}(k), {10, 5, 9}(k), Varianten(k))
                           Next
                           ' The three point attractors gather 6 + 2 + 4 = 12 of the 36 variant
                           ' combinations (3 × 2 × 2 × 3). The other 24 starting points run into
                           ' cycles, which the cycle run below lists.
                           If Gewichtet Then Assert.Equal({"Weight            :  6", "Weight            :  2", "Weight            :  4"}, B.Select(Function(x) x(1)))
                       Next
                       ' With the weight back at 1 and CycleFlag set, the same menu item also
                       ' lists cycles, and the check reads them from frmAusgabe instead of the
                       ' result list.
                       OptWeight = 1
                       CycleFlag = True
                       MyProject.Forms.frmMain.mnuCiStatAtt.PerformClick()
                       ' frmAusgabe marks its blocks with a lower-case "no.", unlike frmSAusgabe,
                       ' and the marker must match exactly.
                       Dim Z = Bloecke(MyProject.Forms.frmAusgabe.txtAusgabe.Text, "Scenario no.")
                       ' There are six attractors: cycles of period 3, 3 and 2 and three fixed
                       ' points. Their weights add up to 36, so every start combination is counted
                       ' exactly once. The cycles' 7 + 10 + 7 = 24 are the starting points the
                       ' weighted pass left out, and the fixed points keep their weights 6, 2 and
                       ' 4.
                       Assert.Equal({"Period: 3", "Period: 1", "Period: 3", "Period: 2", "Period: 1", "Period: 1"}, Z.Select(Function(x) x(1)))
                       Assert.Equal({"Weight: 7", "Weight: 6", "Weight: 10", "Weight: 7", "Weight: 2", "Weight: 4"}, Z.Select(Function(x) x(2)))
                       ' The first cycle runs  2 2 2 1 ->  1 2 1 2 ->  1 1 1 1.
                       Assert.Equal({"Wirtschaftswachstum        : mittel   hoch     hoch",
                                     "Energiepreise              : stabil   stabil   steigend",
                                     "Umweltpolitik              : locker   streng   streng",
                                     "Technologischer Fortschritt: schnell  mittel   schnell"}, Z(0).Skip(4).Take(4))
                       ' Block 1 has period 1 and weight 6, the weight of the first scenario in
                       ' the weighted pass, so it is the fixed point " 1 2 1 1".
                       Assert.Contains("Wirtschaftswachstum        : hohes Wachstum", Z(1))
                   Finally
                       ' The Finally block restores these settings even when an assertion fails,
                       ' because later tests expect OptWeight 1 and CycleFlag off.
                       OptWeight = 1
                       CycleFlag = False
                       MyProject.Forms.frmAusgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ErgebnisfensterZaehltSpeichertZeigtUndOeffnetBilanzen()
        Ui.Run(Sub()
                   Dim Ausgabe = Szenarien()
                   Try
                       ' Statistics, absolute and as text.
                       Ausgabe.cmdStatistik.PerformClick()
                       ' The dialog's options are set on its default instance before OK, and the
                       ' frequencies are then read from txtAusgabe under their heading.
                       Dim Dialog = MyProject.Forms.frmOptEnsStat
                       Dialog.optAbs.Checked = True
                       Dialog.optText.Checked = True
                       Dialog.cmdOK.PerformClick()
                       Dim T = Bloecke(Ausgabe.txtAusgabe.Text, "Frequencies of variants")(0)
                       ' With three scenarios every share is a multiple of 1/3: a variant found in
                       ' one scenario gives 033.3 %, one found in two gives 066.7 %. Energiepreise
                       ' lists steigende (only in " 2 1 2 2") before stabile (in the other two).
                       Assert.Contains("Wirtschaftswachstum        :   033.3   033.3   033.3 %", T)
                       Assert.Contains("Energiepreise              :   033.3   066.7 %", T)
                       Assert.Contains("Umweltpolitik              :   033.3   066.7 %", T)
                       Assert.Contains("Technologischer Fortschritt:   033.3   033.3   033.3 %", T)

                       ' Save: what cmdSpeichern writes to the file its dialog names.
                       Dim Datei As String = IO.Path.Combine(CurDir(), "auswertung_liste.slm")
                       SLMSpeichern(Datei)
                       ' After the header and the count " 3 " comes one line per scenario with its
                       ' code, its consistency and its total impact score, for example 2 and 10
                       ' for " 1 2 1 1".
                       Assert.Equal({"$ ScenarioWizard 3.0", "Solution set", " 3 ", "", """ 1 2 1 1"",0,2,0,10,""""",
                                     """ 2 1 2 2"",0,1,0,5,""""", """ 3 2 2 3"",0,2,0,9,"""""}, IO.File.ReadAllLines(Datei))
                       IO.File.Delete(Datei)

                       ' Einsetzen is called on webTableau before the click, and Tableau.Html is
                       ' read only after it.
                       Dim Tableau = HtmlFaenger.Einsetzen(MyProject.Forms.frmTableau.webTableau)
                       Ausgabe.cmdTableau.PerformClick()
                       Assert.Equal(TableauZellen, Zellen(Tableau.Html))
                       MyProject.Forms.frmTableau.Close()

                       ' Number box and IB: the balances of scenario 2,  2 1 2 2.
                       Ausgabe.txtSznNr.Text = "2"
                       Ausgabe.cmdSA.PerformClick()
                       Dim Schritt = MyProject.Forms.frmSchritt
                       ' cmdSA must open frmSchritt directly, without going through a menu.
                       Assert.True(Schritt.Visible)
                       ' The columns run Wachstum 1–3, a blank separator, Energie 1–2, a
                       ' separator, Umwelt 1–2, a separator and Technik 1–3, so the x marks read
                       ' 2, 1, 2, 2.
                       Assert.Equal("|x|||x||||x|||x|", Zeile(Schritt.grdSchritt, 0))
                       ' Row 3 holds the balances. In each descriptor the chosen variant carries
                       ' the row's highest value: 2 for Wachstum and 1 each for Energie, Umwelt
                       ' and Technik.
                       Assert.Equal("-2|2|0||1|-1||-1|1||-1|1|0", Zeile(Schritt.grdSchritt, 3))
                   Finally
                       MyProject.Forms.frmTableau.Close()
                       MyProject.Forms.frmSchritt.Close()
                       ' AbsFlag, GrafFlag, GewFlag and ZWert are shared state. Clearing them here
                       ' keeps later tests independent of the statistics options chosen above.
                       AbsFlag = False : GrafFlag = False : GewFlag = False
                       Array.Clear(ZWert, 0, ZWert.Length)
                       Ausgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SzenarioberichtNenntVariantenUndFazitInDreiSprachen()
        Ui.Run(Sub()
                   Dim Ausgabe = Szenarien()
                   Ausgabe.txtSznNr.Text = "1"
                   ' Each of these subs switches the program's texts to one language. The loops
                   ' call them by index s, so each report is checked against the Fazit line of the
                   ' same index.
                   Dim Sprachen As Action() = {AddressOf Sprache_Englisch, AddressOf Sprache_Deutsch, AddressOf Sprache_Spanisch}
                   Dim Fazit As String() = {
                       "<b>Conclusions:</b><br> The elements of the reported scenario constitute a perfect set of mutual supporting assumptions.",
                       "<b>Fazit:</b><br><br> Für alle Deskriptoren sind in diesem Szenario also gegenseitig verträgliche Varianten ausgewählt worden.",
                       "<b>Conclusión</b><br> Para todos los descriptores en este escenario han sido seleccionados variantes mutuamente aceptables."}
                   Try
                       For s As Integer = 0 To 2
                           Sprachen(s)()
                           Dim Bericht = HtmlFaenger.Einsetzen(MyProject.Forms.frmKomment.webKomment)
                           Ausgabe.cmdKom.PerformClick()
                           For i As Integer = 1 To DesZahl
                               ' Whatever the language, the report on scenario 1 must name for
                               ' every descriptor its variant from Varianten(0).
                               Assert.Contains("<td bgcolor='#DDDDDD'>" & DesName(i) & ":</td><td bgcolor='#EEEEEE'>" & Varianten(0)(i - 1) & "</td>", Bericht.Html)
                           Next
                           Assert.Contains(Fazit(s), Bericht.Html)
                           ' A cell end followed directly by a row start would leave the previous
                           ' row without its closing tag.
                           Assert.DoesNotContain("</td><tr>", Bericht.Html)
                           MyProject.Forms.frmKomment.Close()
                       Next
                       ' Energie (2 variants) acts on Technik's third variant only. Its comment is
                       ' listed where Technik holds (+1) and where it turns weak (+9).
                       Texte(2, 4) = "Energie wirkt auf langsamen Fortschritt"
                       For Each Wert As Integer In {1, 9}
                           ' For both impact values, the report in every language must quote
                           ' Texte(2, 4) after its "': </i>" lead-in.
                           CIM(2, 2, 4, 3) = Wert
                           For s As Integer = 0 To 2
                               Sprachen(s)()
                               Dim Bericht = HtmlFaenger.Einsetzen(MyProject.Forms.frmKomment.webKomment)
                               Ausgabe.cmdKom.PerformClick()
                               Assert.Contains("': </i>" & Texte(2, 4), Bericht.Html)
                               MyProject.Forms.frmKomment.Close()
                           Next
                       Next
                   Finally
                       ' The impact and the comment are project data that later tests read, so
                       ' they go back to 0 and empty.
                       CIM(2, 2, 4, 3) = 0
                       Texte(2, 4) = ""
                       ' cmdKom leaves WahlFlag set, so the next Impact balances would open on this scenario.
                       WahlFlag = False
                       ' English is restored because the other tests match English output such as
                       ' "Scenario No." and "Consistency value".
                       Sprache_Englisch()
                       MyProject.Forms.frmKomment.Close()
                       Ausgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub WirkungsbilanzenSchrittExportUndErklaerung()
        Ui.Run(Sub()
                   Projekt()
                   Try
                       MyProject.Forms.frmMain.mnuCiEinzel.Enabled = True
                       ' Impact balances opens here on " 1 1 1 1", as row 0 shows.
                       MyProject.Forms.frmMain.mnuCiEinzel.PerformClick()
                       Dim Gitter = MyProject.Forms.frmSchritt.grdSchritt
                       ' Row 0 marks the selected variant of each descriptor with x.
                       Assert.Equal("x||||x|||x|||x||", Zeile(Gitter, 0))
                       ' Each descriptor moves to its best-balanced variant. Wachstum (0 against
                       ' 1), Energie and Umwelt (-1 against 1) move to variant 2, while Technik's
                       ' 4 keeps variant 1. That gives the step to " 2 2 2 1" tested next.
                       Assert.Equal("0|1|-1||-1|1||-1|1||4|0|-4", Zeile(Gitter, 3))
                       ' One succession step leads from  1 1 1 1 to  2 2 2 1.
                       MyProject.Forms.frmSchritt.cmdTest.PerformClick()
                       Assert.Equal("|x||||x|||x||x||", Zeile(Gitter, 0))
                       ' These balances would lead next to " 1 2 1 2", since Wachstum's 4,
                       ' Energie's 1, Umwelt's 2 and Technik's 1 are the highest of their
                       ' descriptors; that is the next link of the first cycle.
                       Assert.Equal("4|-3|-1||-1|1||2|-2||-1|1|0", Zeile(Gitter, 3))

                       Dim Datei As String = IO.Path.Combine(CurDir(), "auswertung_bilanz.html")
                       ExportBilanz(Datei)
                       Dim Html As String = IO.File.ReadAllText(Datei)
                       IO.File.Delete(Datei)
                       ' Only the part after the Balance heading is compared. The exported values
                       ' are row 3 of the grid without its empty separator cells.
                       Html = Html.Substring(Html.IndexOf("<b>Balance:</b>"))
                       Assert.Equal({"4", "-3", "-1", "-1", "1", "2", "-2", "-1", "1", "0"},
                                    Regex.Matches(Html, "nowrap align='center'>([^<]*)</td>").Cast(Of Match)().Select(Function(m) Trim(m.Groups(1).Value)))

                       ' Right-click on the balance of Energie's variant "steigend" explains the impacts on that variant.
                       Dim Erklaerung = HtmlFaenger.Einsetzen(MyProject.Forms.frmKomment.webKomment)
                       ' Column 5 is Energie's first variant, after Wachstum's three columns and a
                       ' separator. Setting CurrentCell and clicking 3 pixels inside the cell's
                       ' rectangle puts the right-click on that cell.
                       Gitter.CurrentCell = Gitter(5, 3)
                       Dim Zelle = Gitter.GetCellDisplayRectangle(5, 3, False)
                       Ui.Klicken(Gitter, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, Zelle.X + 3, Zelle.Y + 3, 0))
                       ' The explanation window takes the name of the descriptor that was clicked.
                       Assert.Equal("Energiepreise", MyProject.Forms.frmKomment.Text)
                       ' The score -1 is the sum of the three impacts listed below, coming from
                       ' the selection " 2 2 2 1": +1 from moderates Wachstum, -1 from lockere
                       ' Regulierung and -1 from schneller Fortschritt.
                       Assert.Contains("Energiepreise:<br><i>steigende Preise</i><br>(Impact score -1)", Erklaerung.Html)
                       Assert.Contains("Wirtschaftswachstum:<br><i>moderates Wachstum</i><br>(+1)", Erklaerung.Html)
                       Assert.Contains("Umweltpolitik:<br><i>lockere Regulierung</i><br>(-1)", Erklaerung.Html)
                       Assert.Contains("Technologischer Fortschritt:<br><i>schneller Fortschritt</i><br>(-1)", Erklaerung.Html)
                   Finally
                       MyProject.Forms.frmKomment.Close()
                       MyProject.Forms.frmSchritt.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub InkonsistenzstatistikZaehltDieKombinationen()
        Ui.Run(Sub()
                   Projekt()
                   Try
                       MyProject.Forms.frmMain.mnuKonsStat.Enabled = True
                       MyProject.Forms.frmMain.mnuKonsStat.PerformClick()
                       ' TakeWhile below stops at the first empty line, so only the count table
                       ' under this heading is read. Field 1 of each row is its count. The counts
                       ' add up to 36, every combination once.
                       Dim T = Bloecke(MyProject.Forms.frmAusgabe.txtAusgabe.Text, "Better scen.   Worse scen.")(0)
                       ' The first row is the one for 0 points, and its second field, 3, counts
                       ' the three consistent scenarios.
                       Assert.Equal("   00000         000003         000000         000033", T(1))
                       ' How many of the 36 combinations have a variant beaten by 0, 1, ... 12 points.
                       Assert.Equal({3, 2, 5, 1, 9, 3, 5, 2, 5, 0, 0, 0, 1},
                                    T.Skip(1).TakeWhile(Function(z) z <> "").Select(Function(z) CInt(z.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(1))))
                   Finally
                       MyProject.Forms.frmAusgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub KorrelationenUndEinflussprofilInProzent()
        Ui.Run(Sub()
                   Dim Ausgabe = Szenarien()
                   Try
                       MyProject.Forms.frmMain.mnuKorrelationen.Enabled = True
                       MyProject.Forms.frmMain.mnuKorrelationen.PerformClick()
                       Dim Edit = MyProject.Forms.frmEdit
                       ' The title ends in [%], so the grid values are percentages.
                       Assert.EndsWith("[%]", Edit.Text)
                       ' Rows 3 and 8: "hohes Wachstum" and "stabile Preise" against the other descriptors' variants.
                       Assert.Equal("||||-50|50||100|-100||100|-50|-50", Zeile(Edit.grdEdit, 3))
                       ' Row 8, stabile Preise, is blank under Energie's own two columns, as row 3
                       ' is under Wachstum's three.
                       Assert.Equal("50|-100|50|||||50|-50||50|-100|50", Zeile(Edit.grdEdit, 8))
                       ' The second row's label names no variant: a right-click there opens no chart.
                       Edit.grdEdit.CurrentCell = Edit.grdEdit(0, 1)
                       Ui.Klicken(Edit.grdEdit, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                       ' OpenForms is checked instead of MyProject.Forms.frmGrafik, because
                       ' reading the default instance would create the form.
                       Assert.Empty(Application.OpenForms.OfType(Of frmGrafik)())
                       ' The correlation editor is closed first, so that MyProject.Forms.frmEdit
                       ' below gives the profile's window.
                       Ui.EditorSchliessen(Edit)
                       Ausgabe.Close()

                       MyProject.Forms.frmMain.mnuProfilAnaP.Enabled = True
                       MyProject.Forms.frmMain.mnuProfilAnaP.PerformClick()
                       Edit = MyProject.Forms.frmEdit
                       Assert.EndsWith("[%]", Edit.Text)
                       Assert.Equal("||||17|-17||17|-17||67|-33|-33", Zeile(Edit.grdEdit, 3))
                       ' Row 7, steigende Preise, is blank under Energie itself and is nonzero
                       ' only against Wachstum.
                       Assert.Equal("-33|33|0|||||0|0||0|0|0", Zeile(Edit.grdEdit, 7))
                   Finally
                       ' Both windows are closed here again in case an assertion above stopped the
                       ' test before its own Close calls.
                       Ui.EditorSchliessen(MyProject.Forms.frmEdit)
                       Ausgabe.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The grid is drawn straight onto the window, so the test reads the screen: each short name must
    ''' sit where its passive (x) and active (y) sum puts it.
    ''' </summary>
    <Fact>
    Public Sub SystemGridZeichnetAktivUndPassivSummen()
        Ui.Run(Sub()
                   Projekt()
                   MyProject.Forms.frmMain.mnuSystemGrid.Enabled = True
                   MyProject.Forms.frmMain.mnuSystemGrid.PerformClick()
                   Dim Grafik = MyProject.Forms.frmGrafik
                   Try
                       ' Per descriptor, the mean absolute impact per variant pair, summed over its row (active)
                       ' and column (passive) sectors; the axes reach 1.05 times the largest, 5.
                       Dim Aktiv As Double() = {37 / 9, 8 / 3, 3, 25 / 9}
                       Dim Passiv As Double() = {25 / 9, 5, 8 / 3, 19 / 9}
                       Dim H As Integer = Grafik.Height
                       Dim Fehlt As String = Nothing
                       Grafik.BringToFront()
                       ' Reads the screen again until the window is on top and painted (or a minute is over).
                       Ui.WartenBis(Function()
                                        ' Bild receives a copy of the window's client area taken
                                        ' from the screen. Z is used only to measure the names in
                                        ' the window's own font.
                                        Using Bild As New Bitmap(Grafik.ClientSize.Width, Grafik.ClientSize.Height), G = Graphics.FromImage(Bild), Z = Grafik.CreateGraphics()
                                            G.CopyFromScreen(Grafik.PointToScreen(Point.Empty), Point.Empty, Bild.Size)
                                            Fehlt = Nothing
                                            For i As Integer = 0 To 3
                                                Dim Name As String = DesNameK(i + 1)
                                                Dim Mass = Z.MeasureString(Name, Grafik.Font)
                                                ' H serves both axes. For Energie (passive 5) the
                                                ' centre lies at 0.1 H + 0.85 H · 5 / 5.25 ≈ 0.91 H.
                                                ' Half the text width is subtracted to get the left
                                                ' edge that DrawString uses.
                                                Dim X As Single = CInt(0.1 * H + 0.85 * H * Passiv(i) / 5.25) - Mass.Width / 2
                                                ' Y counts down from 0.85 H, so a larger active sum
                                                ' sits higher. Wachstum's 37 / 9 ≈ 4.11 puts its
                                                ' centre at about 0.85 H − 0.63 H = 0.22 H.
                                                Dim Y As Single = CInt(0.85 * H - 0.8 * H * Aktiv(i) / 5.25) - Mass.Height / 2
                                                ' Each name is searched at the nine positions within
                                                ' one pixel, which absorbs rounding differences
                                                ' between this arithmetic and the drawing.
                                                If Not (From dx In {-1, 0, 1} From dy In {-1, 0, 1} Where Deckt(Bild, Name, Grafik.Font, X + dx, Y + dy)).Any() Then
                                                    Fehlt = Name
                                                    Exit For
                                                End If
                                            Next
                                        End Using
                                        ' Fehlt keeps the first name missed in the latest try, so
                                        ' the assertion below can report it.
                                        Return Fehlt Is Nothing
                                    End Function)
                       Assert.True(Fehlt Is Nothing, Fehlt)
                   Finally
                       Grafik.Close()
                       ' GraphType is shared state and goes back to 0 for later tests.
                       GraphType = 0
                   End Try
               End Sub)
    End Sub

    ''' <summary>Whether the dark pixels of Text, drawn at (X, Y), are dark in Bild too.</summary>
    Private Shared Function Deckt(ByVal Bild As Bitmap, ByVal Text As String, ByVal Schrift As Font, ByVal X As Single, ByVal Y As Single) As Boolean
        ' The pattern is drawn two pixels in from (Ox, Oy). Pattern pixel (u, v) therefore
        ' corresponds to pixel (Ox + u, Oy + v) of Bild, and the text keeps a margin inside the
        ' 200 × 40 bitmap.
        Dim Ox As Integer = CInt(Math.Floor(X)) - 2, Oy As Integer = CInt(Math.Floor(Y)) - 2
        Dim Dunkel As Integer = 0, Getroffen As Integer = 0
        Using Muster As New Bitmap(200, 40)
            Using G = Graphics.FromImage(Muster)
                G.Clear(Color.White)
                G.DrawString(Text, Schrift, Brushes.Black, X - Ox, Y - Oy)
            End Using
            For u As Integer = 0 To Muster.Width - 1
                For v As Integer = 0 To Muster.Height - 1
                    ' Only the red channel is tested, which is enough to tell black or dark-grey
                    ' pixels of the text from light ones.
                    If Muster.GetPixel(u, v).R < 128 Then
                        Dunkel += 1
                        ' Pattern pixels that fall beyond the right or bottom edge of Bild count
                        ' as missed, so a name cut off there fails.
                        If Ox + u < Bild.Width AndAlso Oy + v < Bild.Height AndAlso Bild.GetPixel(Ox + u, Oy + v).R < 128 Then Getroffen += 1
                    End If
                Next
            Next
        End Using
        ' Requiring more than 20 dark pixels keeps an empty or tiny drawing from passing.
        ' Requiring 90 % of them rather than all allows for small rendering differences.
        Return Dunkel > 20 And Getroffen >= 0.9 * Dunkel
    End Function

    ''' <summary>Section Nummer of a workbook: its values cell by cell, its narrow columns and its text.</summary>
    Private Shared Function Abschnitt(ByVal Html As String, ByVal Nummer As String) As String()
        ' Singleline lets . cross line breaks, and the lazy match stops before the next anchor or
        ' at the end of the text, so only this section is taken. Nummer must match the anchor
        ' exactly, for example " 1- 2" with its blanks.
        Dim Teil As String = Regex.Match(Html, "<a name='" & Nummer & "'>.*?(?=<a name=|$)", RegexOptions.Singleline).Value
        ' Empty cells (&nbsp;) read as 0. Two entries follow the n values: the number of narrow
        ' columns at index n and the whole section text at index n + 1.
        Return Regex.Matches(Teil, "\.5pt' align='center'>([^<]*)<").Cast(Of Match)().Select(Function(m) Trim(Replace(m.Groups(1).Value, "&nbsp;", "0"))) _
            .Concat({Regex.Matches(Teil, "<col width=25>").Count.ToString(), Teil}).ToArray()
    End Function

    <Fact>
    Public Sub ArbeitsbuecherHaltenJedenSektorMitKommentar()
        Ui.Run(Sub()
                   Projekt()
                   Dim Datei As String = IO.Path.Combine(CurDir(), "sw4_workbook.htm")
                   Dim Haupt = MyProject.Forms.frmMain
                   Haupt.mnuBooksWorkbookRows.Enabled = True
                   Haupt.mnuBooksWorkbookColumns.Enabled = True
                   Try
                       ' By rows, section 1-2 is Wachstum's impact on Energie: 3 rows of 2 values.
                       IO.File.Delete(Datei)
                       Ui.Speichern = Datei
                       Haupt.mnuBooksWorkbookRows.PerformClick()
                       Dim Zeilen = Abschnitt(IO.File.ReadAllText(Datei), " 1- 2")
                       ' The 3 × 2 block gives six values, followed by 2 narrow columns; the
                       ' section text sits at index 7.
                       Assert.Equal({"3", "-3", "1", "-1", "-2", "2", "2"}, Zeilen.Take(7))
                       ' The section text must contain the comment on this descriptor pair.
                       Assert.Contains(Texte(1, 2), Zeilen(7))
                       ' By columns, section 1-2 is Energie's impact on Wachstum: 2 rows of 3 values.
                       IO.File.Delete(Datei)
                       Ui.Speichern = Datei
                       Haupt.mnuBooksWorkbookColumns.PerformClick()
                       ' Here the 2 × 3 block gives six values, followed by 3 narrow columns.
                       Assert.Equal({"-2", "1", "1", "2", "-3", "1", "3"}, Abschnitt(IO.File.ReadAllText(Datei), " 1- 2").Take(7))
                       ' For an ensemble, each member's values and comment stand side by side.
                       Ui.EnsembleLaden("projekt_a.scw", "projekt_b.scw")
                       IO.File.Delete(Datei)
                       Ui.Speichern = Datei
                       Haupt.mnuBooksWorkbookRows.PerformClick()
                       Dim Ensemble = Abschnitt(IO.File.ReadAllText(Datei), " 1- 2")
                       ' Two members with six values each give twelve values. The narrow-column
                       ' count is at index 12 and the text at 13, where each member's comment
                       ' follows its file name.
                       Assert.Equal({"3", "-3", "1", "-1", "-2", "2", "3", "-3", "1", "-1", "-2", "2"}, Ensemble.Take(12))
                       Assert.Matches("projekt_a\.scw.*Hohes Wachstum erhoeht.*projekt_b\.scw.*Wachstum treibt die Energiepreise", Ensemble(13))
                       ' Cancelled, the save dialog leaves its proposed file unwritten.
                       IO.File.WriteAllText("Workbook.htm", "alt")
                       Ui.Speichern = ""
                       Haupt.mnuBooksWorkbookRows.PerformClick()
                       Assert.Equal("alt", IO.File.ReadAllText("Workbook.htm"))
                   Finally
                       Ui.Speichern = Nothing
                       ' EnsZahl goes back to 0 so that later tests do not run with the two loaded
                       ' ensemble members.
                       EnsZahl = 0
                       IO.File.Delete(Datei)
                       IO.File.Delete("Workbook.htm")
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub PresenterDatenbankTableauPruefungUndUebernahme()
        Ui.Run(Sub()
                   Dim Ausgabe = Szenarien()
                   MyProject.Forms.frmMain.mnuPresentation.Enabled = True
                   MyProject.Forms.frmMain.mnuPresentation.PerformClick()
                   Dim P = MyProject.Forms.frmPresenter
                   ' Feld reads a private instance field of P by reflection. It serves the
                   ' browsers and the drawing sizes that frmPresenter does not expose.
                   Dim Feld = Function(Name As String) GetType(frmPresenter).GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(P)
                   Try
                       ' Both browsers are captured before the buttons that fill them are pressed.
                       Dim Datenbank = HtmlFaenger.Einsetzen(CType(Feld("webDisplay"), WebBrowser))
                       Dim Tableau = HtmlFaenger.Einsetzen(CType(Feld("webAbout"), WebBrowser))
                       P.cmdDatabase.PerformClick()
                       ' A click on the node in row 1, column 2 of the drawn matrix: Wachstum -> Energie.
                       Dim WT As Integer = CInt(Feld("WT")), S As Integer = CInt(Feld("s")), F As Integer = CInt(Feld("f"))
                       Ui.Zeigen(P.PointToScreen(New Point(210 + WT + S \ 2 + S + F, 60 + F)))
                       Ui.Klicken(P, "OnClick", EventArgs.Empty)
                       Assert.Contains("<b>Wirtschaftswachstum => Energiepreise:</b>", Datenbank.Html)
                       ' The database shows the same six values, in the same order, as the by-rows
                       ' workbook section 1-2.
                       Assert.Equal({"3", "-3", "1", "-1", "-2", "2"}, Regex.Matches(Datenbank.Html, "\.5pt' align='center'><font size='[^']*'>([^<]*)<") _
                                    .Cast(Of Match)().Select(Function(m) Trim(m.Groups(1).Value)))
                       ' The page ends with the impact comment Texte(1, 2).
                       Assert.EndsWith(Texte(1, 2) & "</font>", Datenbank.Html)
                       ' A click on a name shows its description, one on a cell without a node (1, 1) nothing.
                       Ui.Zeigen(P.PointToScreen(New Point(220, 60 + 7 * F)))
                       Ui.Klicken(P, "OnClick", EventArgs.Empty)
                       Assert.Contains("<b>Technologischer Fortschritt:</b><br>" & Texte(4, 0), Datenbank.Html)
                       ' This click is in the same row as the first one but leaves S out of X,
                       ' which puts it on cell (1, 1). That cell has no node, so the display is
                       ' hidden.
                       Ui.Zeigen(P.PointToScreen(New Point(210 + WT + S \ 2 + F, 60 + F)))
                       Ui.Klicken(P, "OnClick", EventArgs.Empty)
                       Assert.False(CType(Feld("webDisplay"), WebBrowser).Visible)

                       ' Descriptors: clicks on the form below the "+" labels expand nothing and show no
                       ' description; Technik's "+" and then its balance label show Technik's.
                       P.cmdDescriptors.PerformClick()
                       ' The label of the last descriptor. The click point lies three label
                       ' heights below its bottom edge, clear of every label.
                       Dim Unten As Label = P.lblControl(DesZahl)
                       Ui.Zeigen(P.PointToScreen(New Point(Unten.Left + Unten.Width \ 2, Unten.Bottom + 3 * Unten.Height)))
                       Ui.Klicken(P, "OnClick", EventArgs.Empty)
                       Assert.Equal({"+", "+", "+", "+"}, Enumerable.Range(1, DesZahl).Select(Function(i) P.lblControl(i).Text))
                       Ui.Klicken(P, "OnClick", EventArgs.Empty)
                       Assert.False(P.txtExplan.Visible)
                       For Each Ziel As Label In {Unten, P.lblBalance}
                           Ui.Zeigen(Ziel.PointToScreen(New Point(Ziel.Width \ 2, Ziel.Height \ 2)))
                           Ui.Klicken(Ziel, "OnClick", EventArgs.Empty)
                       Next
                       Assert.True(P.txtExplan.Visible)
                       Assert.Equal(Texte(4, 0), P.txtExplan.Text)

                       P.cmdTableau.PerformClick()
                       ' The presenter's tableau must match the result window's tableau cell for
                       ' cell.
                       Assert.Equal(TableauZellen, Zellen(Tableau.Html))

                       ' My Scenario starts with every first variant; only Technik's is consistent there.
                       P.cmdMyScenario.PerformClick()
                       ' At " 1 1 1 1" only Technik's first variant has its descriptor's highest
                       ' balance (4, as the Impact balances test shows). That is why only the last
                       ' label turns green.
                       Ui.Klicken(P.lblCheck, "OnClick", EventArgs.Empty)
                       Assert.Equal({Color.LightCoral, Color.LightCoral, Color.LightCoral, Color.LightGreen}, Enumerable.Range(1, 4).Select(Function(i) P.lblVar(i).BackColor))

                       Ui.Klicken(P.lblSave, "OnClick", EventArgs.Empty)
                       ' Saving appends " 1 1 1 1" as scenario 4, both to SznList and to the
                       ' result window.
                       Assert.Equal(4, SznZahl)
                       Assert.Equal(" 1 1 1 1", SznList(4))
                       Dim B = Bloecke(Ausgabe.txtAusgabe.Text, "Scenario No.")
                       Assert.Equal(4, B.Length)
                       Assert.Contains("Scenario Titel    : MyScenario 1", B(3))
                       ' The saved scenario uses the same layout as the consistent ones, with the
                       ' variants of " 1 1 1 1".
                       Szenario(B(3), -2, 2, {"hohes Wachstum", "steigende Preise", "strenge Regulierung", "schneller Fortschritt"})
                   Finally
                       P.Close()
                       MyScenNr = 0
                       Ausgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub NeuesProjektBeginntBilanzenBeiSeinerStartwahl()
        Ui.Run(Sub()
                   Dim Ausgabe = Szenarien()
                   Try
                       ' Rp on  3 2 2 3 keeps that selection for Impact balances, but not for another project.
                       HtmlFaenger.Einsetzen(MyProject.Forms.frmKomment.webKomment)
                       Ausgabe.txtSznNr.Text = "3"
                       Ausgabe.cmdKom.PerformClick()
                       MyProject.Forms.frmKomment.Close()
                       Ausgabe.Close()
                       ScwLaden(Ui.Daten("projekt_binaer.scw"))
                       MyProject.Forms.frmMain.mnuCiEinzel.Enabled = True
                       MyProject.Forms.frmMain.mnuCiEinzel.PerformClick()
                       ' Only descriptors 1 to 3 are checked. Under the kept selection they would
                       ' read 3, 2, 2.
                       Assert.Equal({1, 1, 1}, {Wahl(1), Wahl(2), Wahl(3)})
                   Finally
                       MyProject.Forms.frmSchritt.Close()
                   End Try
               End Sub)
    End Sub

End Class
