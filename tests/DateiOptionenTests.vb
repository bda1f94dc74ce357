Imports ScenarioWizard4.My

Public Class DateiOptionenTests

    ''' <summary>
    ''' MyProject.Forms hands out one default instance per form until that instance is disposed, so
    ''' every helper and test here works on the same main window.
    ''' </summary>
    Private Shared Function Haupt() As frmMain
        Return MyProject.Forms.frmMain
    End Function

    ''' <summary>Loads project A and returns its matrix as one flat list.</summary>
    Private Shared Function MatrixA() As Integer()
        ' CimMod is cleared before the load so the flag an earlier test left set does not carry
        ' into project A; CsvImportBringtDieMatrix clears it again in its Finally.
        CimMod = False
        Ui.Projekt()
        ' Cast over the four-dimensional array walks it in row-major order, so two snapshots taken
        ' this way compare cell by cell with Assert.Equal.
        Return CIM.Cast(Of Integer).ToArray()
    End Function

    Private Shared Function Liste() As String()
        ' The scenario arrays are used from index 1 and may be longer than the current result, so
        ' index 0 is skipped and only SznZahl entries are taken.
        Return SznList.Skip(1).Take(SznZahl).ToArray()
    End Function

    Private Shared Sub Analyse()
        ' PerformClick does nothing on a disabled menu item, so the analysis item is enabled
        ' first; the click then analyses whatever project is loaded.
        Haupt.mnuCiStatAtt.Enabled = True
        Haupt.mnuCiStatAtt.PerformClick()
    End Sub

    <Fact>
    Public Sub LoesungslisteKommtAlsDieselbeListeZurueck()
        Ui.Run(Sub()
                   MatrixA()
                   ' These module-level options are shared by every test, so their values are
                   ' captured here and written back in the Finally, whatever the analysis and the
                   ' file round trip did to them.
                   Dim Aus = {OptAus1, OptAus2, OptAus3, OptAus4}
                   Dim Datei As String = IO.Path.Combine(CurDir(), "sw4_liste.slm")
                   Try
                       Analyse()
                       SLMSpeichern(Datei)
                       ' Emptying the count and shrinking SznList, KO and W to index 0 means the
                       ' values asserted below can only have come from the file, not from the
                       ' analysis still in memory.
                       SznZahl = 0
                       ReDim SznList(0), KO(0), W(0)
                       SLMLaden(Datei)
                       ' Project A yields three scenarios, each a string with one variant number
                       ' per descriptor; their consistency values 2, 1, 2 and weights 10, 5, 9
                       ' must come back in the same order.
                       Assert.Equal({" 1 2 1 1", " 2 1 2 2", " 3 2 2 3"}, Liste())
                       Assert.Equal({2, 1, 2}, KO.Skip(1).Take(3))
                       Assert.Equal({10, 5, 9}, W.Skip(1).Take(3))
                       ' Loading also refills SznList0, the list the selection manager picks from
                       ' (see SchnitzerTests), with the same entries.
                       Assert.Equal(Liste(), SznList0.Skip(1).Take(3))
                   Finally
                       IO.File.Delete(Datei)
                       OptAus1 = Aus(0) : OptAus2 = Aus(1) : OptAus3 = Aus(2) : OptAus4 = Aus(3)
                       ' Closing the shown output window disposes it, so the next test that asks
                       ' MyProject.Forms for it gets a fresh one.
                       MyProject.Forms.frmSAusgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub MatrixMitKommentarenKommtNachDerDeskriptorliste()
        Ui.Run(Sub()
                   Dim A = MatrixA()
                   ' Texte(d, 0) holds descriptor d's comment and Texte(i, k) the comment on the
                   ' pair i -> k (see KommentareKommenInDerReihenfolgeProjektDeskriptorPaar); both
                   ' are kept to show the loads below leave them unchanged.
                   Dim Essay As String = Texte(4, 0), Paar As String = Texte(1, 2)
                   ' The descriptor list sets up the dimensions the matrix file is read into, but
                   ' it leaves CIMFlag false and every cell zero (see
                   ' DeskriptorListeGibtLeereMatrix), so the matrix checked below must come from
                   ' the .cim file.
                   DZLLaden(Ui.Daten("projekt.dzl"))
                   CIMLaden(Ui.Daten("projekt.cim"))
                   Assert.True(CIMFlag)
                   Assert.Equal(A, CIM.Cast(Of Integer))
                   Assert.Equal({Essay, Paar}, {Texte(4, 0), Texte(1, 2)})
                   Assert.True(Haupt.mnuKommentareZeigen.Enabled)
                   ' A project file is no matrix file.
                   CIMLaden(Ui.Daten("projekt_a.scw"))
                   Assert.False(CIMFlag)
               End Sub)
    End Sub

    <Fact>
    Public Sub CsvImportBringtDieMatrix()
        Ui.Run(Sub()
                   Dim A = MatrixA()
                   ' As in the previous test, the descriptor list comes first, so the CSV only has
                   ' to supply the cell values.
                   DZLLaden(Ui.Daten("projekt.dzl"))
                   Try
                       Import(Ui.Daten("projekt.csv"))
                       Assert.True(CIMFlag)
                       Assert.Equal(A, CIM.Cast(Of Integer))
                       ' A file that ends early leaves no matrix taken for valid.
                       IO.File.WriteAllLines("kurz.csv", IO.File.ReadAllLines(Ui.Daten("projekt.csv")).Take(6))
                       Import(IO.Path.Combine(CurDir(), "kurz.csv"))
                       Assert.False(CIMFlag)
                   Finally
                       IO.File.Delete("kurz.csv")
                       ' CimMod is cleared whatever the imports left in it, as MatrixA does before
                       ' every load.
                       CimMod = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportHaeltDieMatrixwerte()
        Ui.Run(Sub()
                   MatrixA()
                   Dim Leer As Boolean = OptLeersektor
                   ' OptLeersektor is switched off for this export and restored in the Finally.
                   OptLeersektor = False
                   Dim Datei As String = IO.Path.Combine(CurDir(), "sw4_export.html")
                   Try
                       Export(Datei)
                       ' The self-blocks are all zero, so they stay blank; every other cell shows its value.
                       Dim Soll As New List(Of String)
                       ' Soll is built in the same nested order i, j, k, m in which the regex
                       ' finds the cells in the HTML, and the self-block k = i is skipped.
                       For i As Integer = 1 To DesZahl
                           For j As Integer = 1 To ZusZahl(i)
                               For k As Integer = 1 To DesZahl
                                   For m As Integer = 1 To ZusZahl(k)
                                       ' Str puts a space before a non-negative number and a minus
                                       ' sign before a negative one, which is exactly what the
                                       ' group [ -]\d+ matches.
                                       If k <> i Then Soll.Add(Str(CIM(i, j, k, m)))
                                   Next
                               Next
                           Next
                       Next
                       ' The matches come back in document order, so the sequence comparison below
                       ' checks both the values and their order.
                       Dim Ist = Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(Datei), "nowrap align='center'>([ -]\d+)</td>") _
                           .Cast(Of Text.RegularExpressions.Match).Select(Function(t) t.Groups(1).Value)
                       ' Project A has 3 + 2 + 2 + 3 = 10 variants, which gives 100 cells; the
                       ' self-blocks take 9 + 4 + 4 + 9 = 26 of them, leaving 74.
                       Assert.Equal(74, Soll.Count)
                       Assert.Equal(Soll, Ist)
                   Finally
                       IO.File.Delete(Datei)
                       OptLeersektor = Leer
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub RuecksetzenLoeschtNurWasEsSagt()
        Ui.Run(Sub()
                   Dim A = MatrixA()
                   ' Resetting the comments must empty every Texte entry and leave the matrix as
                   ' MatrixA loaded it.
                   Haupt.mnuResetComment.PerformClick()
                   Assert.True(Texte.Cast(Of String).All(Function(t) t = ""))
                   Assert.Equal(A, CIM.Cast(Of Integer))

                   MatrixA()
                   ' Resetting the matrix must zero every cell, clear CIMFlag and the scenario
                   ' count, and keep the descriptors and the comments.
                   Haupt.mnuResetCI.PerformClick()
                   Assert.True(CIM.Cast(Of Integer).All(Function(v) v = 0))
                   Assert.False(CIMFlag)
                   Assert.Equal(0, SznZahl)
                   Assert.Equal("Hohes Wachstum erhoeht die Energienachfrage, daher steigende Preise", Texte(1, 2))
                   Assert.Equal({4, 3}, {DesZahl, ZusZahl(1)})

                   MatrixA()
                   ' These settings are captured before the full reset and written back in the
                   ' Finally so later tests are not affected; Sprache is not captured, because the
                   ' reset must leave it at 2 (English).
                   Dim Alt = New Object() {ForceFlag, SGrad, OptAus1, OptAus2, OptAus3, OptSort1, OptSort2, OptSort3, OptSort4, OptSort5, OptSort6, Imax, KonFlag, OptSuk, Solver}
                   Try
                       Haupt.mnuResetScW.PerformClick()
                       Assert.Equal(0, DesZahl)
                       Assert.Equal({"", "", ""}, {DesName(1), ZusName(1, 1), Texte(1, 2)})
                       Assert.Equal(0, CIM(1, 1, 2, 1))
                       ' After the full reset a variant colour reads FFFFFF, the same value a
                       ' freshly loaded descriptor list gives (see
                       ' DeskriptorListeGibtLeereMatrix).
                       Assert.Equal("FFFFFF", ZusColor(1, 2))
                       Assert.False(CIMFlag)
                       Assert.False(Haupt.mnuCiStatAtt.Enabled)
                       Assert.Equal(2, Sprache)
                   Finally
                       ForceFlag = Alt(0) : SGrad = Alt(1) : OptAus1 = Alt(2) : OptAus2 = Alt(3) : OptAus3 = Alt(4)
                       OptSort1 = Alt(5) : OptSort2 = Alt(6) : OptSort3 = Alt(7) : OptSort4 = Alt(8) : OptSort5 = Alt(9) : OptSort6 = Alt(10)
                       Imax = Alt(11) : KonFlag = Alt(12) : OptSuk = Alt(13) : Solver = Alt(14)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Runs this test assembly as a program of its own (Kindprozess.Main) in Ordner, since End
    ''' would stop the test host, and returns what it prints.
    ''' </summary>
    Private Shared Function Kind(ByVal Ordner As String, ByVal Beenden As Boolean) As String
        ' The child runs this same assembly under mono; the extra argument "ende" tells
        ' Kindprozess.Main to take the exit path.
        Dim Programm As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ScenarioWizard4.Tests.exe")
        Dim Info As New Diagnostics.ProcessStartInfo("mono", """" & Programm & """" & If(Beenden, " ende", "")) With {
            .WorkingDirectory = Ordner, .UseShellExecute = False, .RedirectStandardOutput = True}
        Using Prozess As Diagnostics.Process = Diagnostics.Process.Start(Info)
            ' Reading the output starts before the wait, so the child cannot stall on a full
            ' output pipe while this side waits for it to exit.
            Dim Ausgabe = Prozess.StandardOutput.ReadToEndAsync()
            ' After 40000 ms the child is killed and waited for again, so ExitCode can be read by
            ' the assert below.
            If Not Prozess.WaitForExit(40000) Then
                Prozess.Kill()
                Prozess.WaitForExit()
            End If
            ' Both paths must end with code 0: the direct Environment.Exit(0) without "ende", and
            ' File › Exit with it.
            Assert.Equal(0, Prozess.ExitCode)
            Return Ausgabe.Result.Trim()
        End Using
    End Function

    <Fact>
    Public Sub EndeSchreibtDieSpracheFuerDenNaechstenStart()
        ' A fresh folder named from a GUID keeps this run's ScenarioWizard.ini and leer.scw apart
        ' from any other run.
        Dim Ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), "sw4_ende_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Ordner)
        Try
            Dim Ini As String = IO.Path.Combine(Ordner, "ScenarioWizard.ini")
            IO.File.WriteAllText(Ini, "3" & vbCrLf)
            ' Started in Spanish from the .ini, shown a message box, switched to German, left through
            ' File › Exit with exit code 0.
            Assert.Equal("3|Archivo|frmMain", Kind(Ordner, True))
            ' German (1) was chosen just before the exit, so the .ini now holds 1 instead of the 3
            ' written above.
            Assert.Equal("1", IO.File.ReadAllText(Ini).Trim())
            ' The next start comes up in German without asking for the language.
            Assert.Equal("1|&Datei|frmMain", Kind(Ordner, False))
        Finally
            IO.Directory.Delete(Ordner, True)
        End Try
    End Sub

    <Fact>
    Public Sub SprachmenueSchreibtDieMenues()
        Ui.Run(Sub()
                   Try
                       ' Each language item rewrites the menu texts and sets Sprache: 1 for
                       ' German, 3 for Spanish, 2 for English.
                       Haupt.GermanToolStripMenuItem.PerformClick()
                       Assert.Equal({"&Datei", "Ende", "&Optionen", "Projektinformationen"}, {Haupt.mnuDatei.Text, Haupt.mnuEnde.Text, Haupt.mnuOptionen.Text, Haupt.mnuProjectInfo.Text})
                       Assert.Equal(1, Sprache)
                       Haupt.SpanishToolStripMenuItem.PerformClick()
                       Assert.Equal({"Archivo", "Salida", "Opciones", "Información de proyectos"}, {Haupt.mnuDatei.Text, Haupt.mnuEnde.Text, Haupt.mnuOptionen.Text, Haupt.mnuProjectInfo.Text})
                       Assert.Equal(3, Sprache)
                       Haupt.EnglishToolStripMenuItem.PerformClick()
                       Assert.Equal({"&File", "Exit", "&Options", "Project information"}, {Haupt.mnuDatei.Text, Haupt.mnuEnde.Text, Haupt.mnuOptionen.Text, Haupt.mnuProjectInfo.Text})
                       Assert.Equal(2, Sprache)
                   Finally
                       ' If an assert failed before the English click, English (2) is put back,
                       ' since the other tests expect English texts.
                       If Sprache <> 2 Then Sprache_Englisch()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ProjektinformationZaehltDasProjekt()
        Ui.Run(Sub()
                   MatrixA()
                   Try
                       ' The item is enabled first because PerformClick ignores disabled items.
                       Haupt.mnuProjectInfo.Enabled = True
                       Haupt.mnuProjectInfo.PerformClick()
                       Dim Text As String = MyProject.Forms.frmTxtAusgabe.txtAusgabe.Text
                       ' Project A has 4 descriptors, 3 + 2 + 2 + 3 = 10 variants and 3 * 2 * 2 *
                       ' 3 = 36 configurations.
                       Assert.Contains("Number of descriptors:  4" & vbCrLf, Text)
                       Assert.Contains("Total number of variants:  10" & vbCrLf, Text)
                       Assert.Contains("Total number of configurations:  36" & vbCrLf, Text)
                       ' Energie -> Technik and Politik -> Wachstum, of 4 * 3 sectors (the self-blocks are all zero).
                       Assert.Contains(vbCrLf & " 2 out of  12 judgment sections (", Text)
                   Finally
                       MyProject.Forms.frmTxtAusgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub KommentareKommenInDerReihenfolgeProjektDeskriptorPaar()
        Ui.Run(Sub()
                   MatrixA()
                   Try
                       Haupt.mnuKommentareZeigen.PerformClick()
                       ' Each heading is underlined with one dash per character up to and
                       ' including its colon: 20, 28 and 37. The exact match also proves project A
                       ' has no comments besides these three.
                       Assert.Equal("Project description: " & vbCrLf & StrDup(20, "-") & vbCrLf & Texte(0, 0) & vbCrLf & vbCrLf &
                                    "Technologischer Fortschritt: " & vbCrLf & StrDup(28, "-") & vbCrLf & Texte(4, 0) & vbCrLf & vbCrLf &
                                    "Wirtschaftswachstum -> Energiepreise:" & vbCrLf & StrDup(37, "-") & vbCrLf & Texte(1, 2) & vbCrLf & vbCrLf,
                                    MyProject.Forms.frmTxtAusgabe.txtAusgabe.Text)
                   Finally
                       MyProject.Forms.frmTxtAusgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionenAendernDieNaechsteAnalyse()
        Ui.Run(Sub()
                   MatrixA()
                   ' An output window left over from an earlier test is closed first, so the
                   ' analysis below opens a new one under the changed options.
                   MyProject.Forms.frmSAusgabe.Close()
                   Dim Protokoll As String = IO.Path.Combine(CurDir(), "sw4_protokoll.txt")
                   Try
                       Haupt.mnuOptAus.PerformClick()
                       MyProject.Forms.frmOptAus.opt2.Checked = True
                       MyProject.Forms.frmOptAus.cmdOK.PerformClick()
                       Haupt.mnuSchrift.PerformClick()
                       MyProject.Forms.frmFont.optWT.Checked = True
                       MyProject.Forms.frmFont.chkDatei.Checked = True
                       MyProject.Forms.frmFont.cmdOK.PerformClick()
                       ' Ui.Speichern supplies the file name that the save dialog of the next
                       ' analysis returns; setting it to "" below stands for Cancel.
                       Ui.Speichern = Protokoll
                       Analyse()
                       Assert.StartsWith("Consistent scenarios of CI matrix projekt_a.scw:", IO.File.ReadAllText(Protokoll))
                       ' Weak consistency adds three scenarios to the three strong ones; the sort puts the
                       ' highest total impact score first (the strong ones alone come as 10, 5, 9).
                       Assert.Equal({" 1 2 1 1", " 3 2 2 3", " 2 1 2 2", " 2 1 2 3", " 1 1 2 1", " 3 2 2 2"}, Liste())
                       ' The six weights are sorted in descending order, 10, 9, 5, 5, 3, 3, and
                       ' line up with the scenarios above.
                       Assert.Equal({10, 9, 5, 5, 3, 3}, W.Skip(1).Take(SznZahl))
                       ' Cancelled, the dialog leaves the file it proposes unwritten.
                       IO.File.WriteAllText(Protokoll, "alt")
                       Ui.Speichern = ""
                       Analyse()
                       Assert.Equal("alt", IO.File.ReadAllText(Protokoll))
                   Finally
                       ' ProtFlag, KonFlag, Imax, OptSort1 and OptSort5 are restored here because
                       ' the dialogs above changed the settings they hold.
                       ProtFlag = False
                       IO.File.Delete(Protokoll)
                       KonFlag = False
                       Imax = 0
                       OptSort1 = True
                       OptSort5 = False
                       MyProject.Forms.frmSAusgabe.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AuswahlmanagerNachAbstand()
        Ui.Run(Sub()
                   MatrixA()
                   ' The selection manager works on the list an analysis produced, so the analysis
                   ' runs before the manager is opened.
                   Analyse()
                   Haupt.mnuConSelMan.Enabled = True
                   Haupt.mnuConSelMan.PerformClick()
                   Dim Auswahl = MyProject.Forms.frmConSelMan
                   Try
                       ' Counting the descriptors in which two scenarios differ, " 1 2 1 1" and "
                       ' 2 1 2 2" differ in all 4, while " 3 2 2 3" differs from each of them in
                       ' 3; a minimum of 4 therefore keeps two scenarios and a minimum of 3 keeps
                       ' all three.
                       Auswahl.txtDiversity.Text = "4"
                       Auswahl.optDiversity.PerformClick()
                       Assert.Equal({" 1 2 1 1", " 2 1 2 2"}, Liste())
                       Auswahl.txtDiversity.Text = "3"
                       Auswahl.optDiversity.PerformClick()
                       Assert.Equal({" 1 2 1 1", " 2 1 2 2", " 3 2 2 3"}, Liste())
                   Finally
                       Auswahl.Close()
                       ' The selection options are module fields, so they are cleared for later
                       ' tests.
                       optSelManDiv = False
                       optSelManNum = False
                       MyProject.Forms.frmSAusgabe.Close()
                   End Try
                   ' Once the manager is closed, selection mode must be off and the analysis menu
                   ' usable again.
                   Assert.False(SelectManag)
                   Assert.True(Haupt.mnuCiStatAtt.Enabled)
               End Sub)
    End Sub

End Class

''' <summary>
''' The test assembly started as a program (by DateiOptionenTests.Kind): starts the program as its
''' own Main does in the working folder and, once the main window is shown, prints the language,
''' the File menu and the open windows. With "ende" it then loads an empty project file (its
''' message box closed as OK does), switches to German and leaves through File › Exit, which ends
''' the process.
''' </summary>
Friend Module Kindprozess
    Sub Main(ByVal Args() As String)
        Dim Haupt = MyProject.Forms.frmMain
        ' The handler runs once the main window is first shown, so the startup the program's own
        ' Main performs has finished before anything is printed.
        AddHandler Haupt.Shown, Sub()
                                    Console.WriteLine(Sprache & "|" & Haupt.mnuDatei.Text & "|" & String.Join(",", System.Windows.Forms.Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name)))
                                    ' Without "ende" the child ends here with code 0, right after
                                    ' printing.
                                    If Args.Length = 0 Then Environment.Exit(0)
                                    Ui.MeldungenSchliessen()
                                    IO.File.WriteAllText("leer.scw", "")
                                    ' Loading the empty file raises the message box that
                                    ' MeldungenSchliessen closes.
                                    ScwLaden(IO.Path.GetFullPath("leer.scw"))
                                    Sprache_Deutsch()
                                    Haupt.mnuEnde.PerformClick()
                                    ' DoEvents lets the exit's confirmation dialog come up before
                                    ' its Ja button is clicked.
                                    System.Windows.Forms.Application.DoEvents()
                                    MyProject.Forms.frmJaNein.cmdJa.PerformClick()
                                    ' This line runs only if File › Exit did not end the process;
                                    ' the extra output then breaks the string the parent expects.
                                    Console.WriteLine("nicht beendet")
                                End Sub
        ' The application framework is started with the same arguments, which shows frmMain and
        ' raises Shown.
        MyProject.Application.Run(Args)
    End Sub
End Module
