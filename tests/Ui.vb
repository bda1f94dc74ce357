Imports System.Threading
Imports ScenarioWizard4.My

''' <summary>
''' Runs every test on one thread of its own, so the program's default form instances (one set per
''' thread) and its module state carry over from test to test as they do in the program. Message
''' boxes that open meanwhile are closed and counted.
''' </summary>
Friend Module Ui
    Private ReadOnly Auftraege As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Faden As Thread
    Public Meldungen As Integer

    Sub Run(ByVal Auftrag As Action)
        If Faden Is Nothing Then
            Faden = New Thread(AddressOf Schleife)
            Faden.IsBackground = True
            Faden.SetApartmentState(ApartmentState.STA)
            Faden.Start()
            Auftraege.Add(AddressOf Starten)
        End If
        Dim Fehler As Exception = Nothing
        Dim Fertig As New ManualResetEvent(False)
        Auftraege.Add(Sub()
                          Try
                              Aufraeumen()
                              Auftrag()
                              Application.DoEvents()
                          Catch ex As Exception
                              Fehler = ex
                          Finally
                              Fertig.Set()
                          End Try
                      End Sub)
        Fertig.WaitOne()
        If Fehler IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Fehler).Throw()
    End Sub

    Private Sub Schleife()
        For Each Auftrag As Action In Auftraege.GetConsumingEnumerable()
            Auftrag()
        Next
    End Sub

    ''' <summary>
    ''' Starts the main window as the program does, in English (the .ini names 2), in a working
    ''' folder of this run's own, and waits until its Shown handler, splash included, is through.
    ''' </summary>
    Private Sub Starten()
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)
        Dim Ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), "sw4_test_" & Diagnostics.Process.GetCurrentProcess().Id)
        IO.Directory.CreateDirectory(Ordner)
        IO.Directory.SetCurrentDirectory(Ordner)
        IO.File.WriteAllText("ScenarioWizard.ini", "2" & vbCrLf)
        MeldungenSchliessen()
        MyProject.Forms.frmMain.Show()
        WartenBis(Function() Sprache <> 0)
    End Sub

    ''' <summary>From now on closes each message box (as OK does) and answers frmMain's save dialog.</summary>
    Sub MeldungenSchliessen()
        Dim Schliesser As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Schliesser.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            If f.GetType().Name.Contains("MessageBox") Then
                                                Meldungen += 1
                                                f.Close()
                                            End If
                                        Next
                                        If Speichern IsNot Nothing Then SpeichernUnter()
                                    End Sub
        Schliesser.Start()
    End Sub

    ''' <summary>
    ''' Closes what an earlier test left open, as a user would (the matrix editor without asking),
    ''' so that no test starts with another's windows on the screen.
    ''' </summary>
    Private Sub Aufraeumen()
        CimOpen = False
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f IsNot MyProject.Forms.frmMain Then f.Close()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>The path the next save dialog of frmMain is answered with ("" cancels it); a test can't click it.</summary>
    Public Speichern As String

    Private Sub SpeichernUnter()
        Dim Dialog As FileDialog = MyProject.Forms.frmMain.dlgFileSave
        Dim Fenster = CType(Feld(GetType(CommonDialog), "form", Dialog), Form)
        If Fenster Is Nothing OrElse Not Fenster.Visible Then Return
        CType(Feld(GetType(FileDialog), "fileNameComboBox", Dialog), ComboBox).Text = Speichern
        Dim Knopf As String = If(Speichern = "", "cancelButton", "openSaveButton")
        Speichern = Nothing
        CType(Feld(GetType(FileDialog), Knopf, Dialog), Button).PerformClick()
    End Sub

    ''' <summary>A private field of Mono's file dialog.</summary>
    Private Function Feld(ByVal Typ As Type, ByVal Name As String, ByVal Objekt As Object) As Object
        Return Typ.GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Objekt)
    End Function

    ''' <summary>Lets window messages (e.g. Shown or Paint) run until Bedingung holds, for at most a minute.</summary>
    Function WartenBis(ByVal Bedingung As Func(Of Boolean)) As Boolean
        Dim Ende As Date = Now.AddMinutes(1)
        Do
            Application.DoEvents()
            If Bedingung() Then Return True
            Thread.Sleep(10)
        Loop While Now < Ende
        Return False
    End Function

    ''' <summary>Puts the mouse on Punkt (screen coordinates) and waits until the display has it there.</summary>
    Sub Zeigen(ByVal Punkt As Drawing.Point)
        System.Windows.Forms.Cursor.Position = Punkt
        WartenBis(Function() System.Windows.Forms.Cursor.Position = Punkt)
    End Sub

    ''' <summary>Loads a project of tests/Daten, project A unless named, as the only project (no ensemble).</summary>
    Sub Projekt(Optional ByVal Datei As String = "projekt_a.scw")
        EnsZahl = 0
        ScwLaden(Daten(Datei))
    End Sub

    ''' <summary>Raises a control's event as a click or key would, through its protected On... method.</summary>
    Sub Klicken(ByVal Ziel As Control, ByVal Methode As String, ByVal e As EventArgs)
        Ziel.GetType().GetMethod(Methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ziel, {e})
    End Sub

    ''' <summary>Closes the matrix editor; asked whether to leave without saving, answers Yes.</summary>
    Sub EditorSchliessen(ByVal Edit As Form)
        If Edit Is Nothing OrElse Edit.IsDisposed Then Return
        Edit.Close()
        If Not Edit.IsDisposed Then MyProject.Forms.frmJaNein.cmdJa.PerformClick()
    End Sub

    ''' <summary>Loads these projects of tests/Daten as an ensemble, as File › Load › ensemble does.</summary>
    Sub EnsembleLaden(ByVal ParamArray Dateien() As String)
        Dim Laden = MyProject.Forms.frmEnsLad
        Laden.Show()
        Laden.dirList.Path = IO.Path.GetDirectoryName(Daten(Dateien(0)))
        For Each Datei As String In Dateien
            Laden.filList.FileName = Datei
            Laden.cmdZu.PerformClick()
        Next
        Laden.cmdOK.PerformClick()
        Assert.Equal(Dateien.Length, EnsZahl)
    End Sub

    Function Daten(ByVal Name As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Daten", Name)
    End Function
End Module
