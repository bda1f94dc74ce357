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

    ''' <summary>Starts the main window as the program does, in English (the .ini names 2).</summary>
    Private Sub Starten()
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)
        IO.File.WriteAllText("ScenarioWizard.ini", "2" & vbCrLf)
        Dim Schliesser As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Schliesser.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                            If f.GetType().Name.Contains("MessageBox") Then
                                                Meldungen += 1
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
        Schliesser.Start()
        MyProject.Forms.frmMain.Show()
        Dim Ende As Date = Now.AddSeconds(5)
        While Now < Ende
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Lets queued window messages run, e.g. Shown or Paint.</summary>
    Sub Warten(ByVal Millisekunden As Integer)
        Dim Ende As Date = Now.AddMilliseconds(Millisekunden)
        While Now < Ende
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Function Daten(ByVal Name As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Daten", Name)
    End Function
End Module
