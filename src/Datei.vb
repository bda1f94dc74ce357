' Loads, saves and exports a project through the shared state in Variable: descriptor and state
' names and counts, the four-index matrix CIM indexed (source descriptor, source state, target
' descriptor, target state), the comment texts and the scenario lists. CIMLaden and Import fill
' the matrix for a descriptor list already held in Variable. ScwLaden and DZLLaden first read the
' names into local arrays through NamenLesen and BlockLesen, and hand everything to
' ProjektUebernehmen once the whole file has parsed. Each saver writes the layout its loader reads
' back field for field, and each loading, saving and export routine closes its file and shows a
' message in its error handler. The two HTML exports lay the matrix out as a bordered table, and
' SaveGrafics writes an image as an uncompressed 24-bit bitmap.
Imports System.Drawing.Imaging
Imports System.Math
Module Datei

    ''' <summary>
    ''' Reads a matrix file whose header must match the descriptor list already loaded: the
    ''' descriptor count and each state count are compared with DesZahl and ZusZahl before any value
    ''' is read. It then fills CIM, derives CIMax, NumberFlag and Diag, applies the normalisation of
    ''' the chosen descriptor type, and reads the companion .kom text file if one exists.
    ''' </summary>
    Sub CIMLaden(ByRef CIMName As Object)
        On Error GoTo LadeFehler

        Dim BZ As String = ""

        ' An open edit form is closed before the matrix it could show is replaced.
        If frmEdit.Visible Then
            frmEdit.Close()
        End If

        Dim FFnr, i, k, m As Integer
        Dim SignatureLVA As String
        Dim FirstFlag As Boolean
        SignatureLVA = ""
        FFnr = FreeFile()
        FileOpen(FFnr, CIMName, OpenMode.Input)
        ' The first field must be the signature line; anything else shows Signaturfehler and jumps
        ' to the shared handler, which adds Ladefehler.
        Input(FFnr, SignatureLVA)

        If SignatureLVA <> "$ ScenarioWizard 1.0" Then
            MsgBox(Variable.Signaturfehler, MsgBoxStyle.Exclamation)
            GoTo LadeFehler
        End If

        ' The second field is the name the saver stored; it is copied to CIMDateiName before the
        ' .kom part reuses this variable.
        Input(FFnr, SignatureLVA)
        ' The stored descriptor count must equal DesZahl, so a descriptor list has to be loaded
        ' before its matrix.
        Input(FFnr, i)
        If i <> Variable.DesZahl Then
            MsgBox(Variable.DesFehler, MsgBoxStyle.Exclamation)
            GoTo LadeFehler
        End If

        Dim j As Integer
        ' Each stored state count must match as well; for three descriptors with 2, 3 and 2 states
        ' the header fields read here are 3, then 2, 3, 2.
        For i = 1 To Variable.DesZahl
            Input(FFnr, j)
            If j <> Variable.ZusZahl(i) Then
                MsgBox(Variable.ZusFehler, MsgBoxStyle.Exclamation)
                GoTo LadeFehler
            End If
        Next

        ' CIMax is rebuilt from zero as the largest absolute value in the file.
        Variable.CIMax = 0


        ' Values come in the order CIMSpeichern writes them: for each source state (i, j), every
        ' target state (k, m) in turn, one file line per source state; Input treats commas and
        ' line ends alike.
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                For k = 1 To Variable.DesZahl
                    For m = 1 To Variable.ZusZahl(k)
                        Input(FFnr, Variable.CIM(i, j, k, m))
                        ' An absolute value above 3 sets NumberFlag, which makes ExportBilanz
                        ' print plain numbers instead of runs of + and - signs.
                        If (Math.Abs(Variable.CIM(i, j, k, m)) > 3) Then
                            Variable.NumberFlag = True
                        End If
                        If Math.Abs(Variable.CIM(i, j, k, m)) > Variable.CIMax Then
                            Variable.CIMax = Math.Abs(Variable.CIM(i, j, k, m))
                        End If
                    Next
                Next
            Next
        Next

        'CIM-Typ ermitteln

        FirstFlag = True

        ' Diag becomes 0 when every block of a descriptor on itself is all zero and 1 otherwise;
        ' it is taken from the file's values, before the normalisation below changes any of them.
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                For k = 1 To Variable.ZusZahl(i)
                    If Variable.CIM(i, j, i, k) <> 0 Then
                        FirstFlag = False
                    End If
                Next
            Next
        Next

        If FirstFlag Then
            Variable.Diag = 0
        Else
            Variable.Diag = 1
        End If

        'Normierung auf CIMTyp 1

        If Variable.OptDesTyp2 Then
            ' For type 2, entry (2, 2) of each block is the source and the rest follows from it:
            ' with CIM(i,2,k,2) = 2 the block becomes (1,1) = 0, (1,2) = 0, (2,1) = -2, (2,2) = 2.
            ' States 1 and 2 are addressed directly, so each descriptor needs at least two.
            For i = 1 To Variable.DesZahl
                For k = 1 To Variable.DesZahl
                    Variable.CIM(i, 2, k, 1) = -Variable.CIM(i, 2, k, 2)
                    Variable.CIM(i, 1, k, 1) = 0
                    Variable.CIM(i, 1, k, 2) = 0
                Next
            Next
        End If

        If Variable.OptDesTyp3 Then
            ' For type 3 the block becomes symmetric around entry (2, 2): with value 2 it reads
            ' (1,1) = 2, (1,2) = -2, (2,1) = -2, (2,2) = 2.
            For i = 1 To Variable.DesZahl
                For k = 1 To Variable.DesZahl
                    Variable.CIM(i, 2, k, 1) = -Variable.CIM(i, 2, k, 2)
                    Variable.CIM(i, 1, k, 2) = -Variable.CIM(i, 2, k, 2)
                    Variable.CIM(i, 1, k, 1) = Variable.CIM(i, 2, k, 2)
                Next
            Next
        End If

        If Variable.OptDesTyp4 Then
            ' For type 4 only the corners of a three-state block keep values, taken from entry (3,
            ' 3): with value 1, (1,1) = 1, (1,3) = -1, (3,1) = -1, (3,3) = 1 and every other entry
            ' 0.
            For i = 1 To Variable.DesZahl
                For k = 1 To Variable.DesZahl
                    Variable.CIM(i, 1, k, 1) = Variable.CIM(i, 3, k, 3)
                    Variable.CIM(i, 1, k, 2) = 0
                    Variable.CIM(i, 1, k, 3) = -Variable.CIM(i, 3, k, 3)
                    Variable.CIM(i, 2, k, 1) = 0
                    Variable.CIM(i, 2, k, 2) = 0
                    Variable.CIM(i, 2, k, 3) = 0
                    Variable.CIM(i, 3, k, 1) = -Variable.CIM(i, 3, k, 3)
                    Variable.CIM(i, 3, k, 2) = 0
                Next
            Next
        End If
        ' The matrix counts as loaded before the optional text file is read; an error in the .kom
        ' part still reaches the handler, which then sets CIMFlag back to False.
        FileClose(FFnr)
        Variable.CIMFlag = True
        ' CIMDateiName gets the name stored inside the file, not the path it was opened from.
        Variable.CIMDateiName = SignatureLVA
        Variable.CimMod = False
        ' EssayFlag and the comments menu start off and are switched on below by a non-empty text.
        Variable.EssayFlag = False
        frmMain.mnuKommentareZeigen.Enabled = False

        ' The text file's name replaces the path's last three characters: 'dir\plan.cim' gives
        ' 'dir\plan.kom'.
        Dim KOMName2 As String = Microsoft.VisualBasic.Left(CIMName, Len(CIMName) - 3) & "kom"

        If (My.Computer.FileSystem.FileExists(KOMName2)) Then

            FFnr = FreeFile()
            FileOpen(FFnr, KOMName2, OpenMode.Input)

            ' Essay fuer Begleittexte
            For i = 1 To Variable.DesZahl
                ' Each text is joined from the fields read up to the next field starting with '#',
                ' the label line CIMSpeichern writes after it; the first DesZahl texts go to
                ' Texte(i, 0).
                SignatureLVA = ""
                Input(FFnr, BZ)
                ' A text with no following '#' field runs into the end of the file, where Input
                ' raises an error that lands in LadeFehler.
                While Left(BZ, 1) <> "#"
                    SignatureLVA = SignatureLVA + BZ
                    Input(FFnr, BZ)
                End While
                Variable.Texte(i, 0) = SignatureLVA
                If SignatureLVA <> "" Then
                    Variable.EssayFlag = True
                    frmMain.mnuKommentareZeigen.Enabled = True
                End If
            Next
            ' Then come DesZahl × DesZahl texts for the ordered pairs, row by row as the saver
            ' writes them: with 3 descriptors, 9 texts after the first 3.
            For i = 1 To Variable.DesZahl
                For j = 1 To Variable.DesZahl
                    SignatureLVA = ""
                    Input(FFnr, BZ)
                    While Left(BZ, 1) <> "#"
                        SignatureLVA = SignatureLVA + BZ
                        Input(FFnr, BZ)
                    End While
                    Variable.Texte(i, j) = SignatureLVA
                    If SignatureLVA <> "" Then
                        Variable.EssayFlag = True
                        frmMain.mnuKommentareZeigen.Enabled = True
                    End If
                Next
            Next
            FileClose(FFnr)
        End If
        Exit Sub
' Every failure above ends here, including the signature and count checks that jump here after
' their own message.
LadeFehler:
        FileClose(FFnr)
        MsgBox(Variable.Ladefehler, MsgBoxStyle.Exclamation)
        Variable.CIMFlag = False

        Exit Sub

    End Sub

    ''' <summary>
    ''' Writes the matrix in the layout CIMLaden reads: signature, bare file name, the count line,
    ''' then one comma-separated line per source state; a .kom file with the texts follows when
    ''' EssayFlag is set.
    ''' </summary>
    Sub CIMSpeichern(ByRef CIMName As Object)
        On Error GoTo SpeicherFehler
        Dim FFnr1, i, j, k, m As Integer
        Dim FirstFlag As Boolean
        Dim KOMName As String
        Dim KN As String
        KN = ""
        FFnr1 = FreeFile()
        FileOpen(FFnr1, CIMName, OpenMode.Output)
        ' Keeps the bare file name: "dir\plan.cim" gives "plan.cim".
        KN = IO.Path.GetFileName(CIMName)
        PrintLine(FFnr1, "$ ScenarioWizard 1.0")
        PrintLine(FFnr1, KN)
        ' The count line holds DesZahl and then each state count after ' , ', so CIMLaden reads
        ' them as separate comma-delimited fields.
        Print(FFnr1, Variable.DesZahl)
        For i = 1 To Variable.DesZahl
            Print(FFnr1, " , " & Variable.ZusZahl(i))
        Next
        PrintLine(FFnr1)
        ' Here i, k name the source state and m, j the target, the reverse of CIMLaden's letters,
        ' but the order written is the same.
        For i = 1 To Variable.DesZahl
            For k = 1 To Variable.ZusZahl(i)
                ' FirstFlag puts a comma before every value on a line except the first.
                FirstFlag = False
                For m = 1 To Variable.DesZahl
                    For j = 1 To Variable.ZusZahl(m)
                        If FirstFlag Then
                            Print(FFnr1, ",")
                        End If
                        Print(FFnr1, Variable.CIM(i, k, m, j))
                        FirstFlag = True
                    Next
                Next
                PrintLine(FFnr1)
            Next
        Next
        FileClose(FFnr1)
        Variable.CimMod = False
        ' Without any text no .kom file is written, so an older one next to the matrix file is
        ' left as it is.
        If Variable.EssayFlag Then
            KOMName = (Microsoft.VisualBasic.Left(CIMName, Len(CIMName) - 3)) + "kom"
            FFnr1 = FreeFile()
            FileOpen(FFnr1, KOMName, OpenMode.Output)
            For i = 1 To Variable.DesZahl
                ' Each text is written in quotes, so Input reads it back as one field even with
                ' commas inside; the '#' label after it naming the descriptor or pair is what ends
                ' the text for CIMLaden.
                PrintLine(FFnr1, Chr(34) & Variable.Texte(i, 0) & Chr(34))
                PrintLine(FFnr1, "#" & " " & Variable.DesNameK(i))
            Next
            For i = 1 To Variable.DesZahl
                For k = 1 To Variable.DesZahl
                    PrintLine(FFnr1, Chr(34) & Variable.Texte(i, k) & Chr(34))
                    PrintLine(FFnr1, "#" & " " & Variable.DesNameK(i) _
                    & " " & "->" & " " & Variable.DesNameK(k))
                Next
            Next
            FileClose(FFnr1)
        End If
        Exit Sub
SpeicherFehler:
        FileClose(FFnr1)
        MsgBox(Variable.Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes a descriptor list: signature, bare file name, a block of long names ('&amp;' before a
    ''' descriptor, ' -' before each state), '#', a block of short names (' ' before each state),
    ''' '#', and one more '#'. BlockLesen reads the two blocks back by these prefixes.
    ''' </summary>
    Sub DzlSpeichern(ByRef DzlName As Object)
        On Error GoTo SpeicherFehler
        Dim FFnr1, i, k As Integer
        Dim KN As String
        KN = ""
        FFnr1 = FreeFile()
        FileOpen(FFnr1, DzlName, OpenMode.Output)

        KN = IO.Path.GetFileName(DzlName)
        PrintLine(FFnr1, "$ ScenarioWizard 1.0")
        PrintLine(FFnr1, KN)
        For i = 1 To Variable.DesZahl
            PrintLine(FFnr1, "&" & Variable.DesName(i))
            For k = 1 To Variable.ZusZahl(i)
                PrintLine(FFnr1, " -" & Variable.ZusName(i, k))
            Next
        Next
        ' This '#' closes the long-name block; BlockLesen stops reading that block here.
        PrintLine(FFnr1, "#")
        For i = 1 To Variable.DesZahl
            PrintLine(FFnr1, "&" & Variable.DesNameK(i))
            For k = 1 To Variable.ZusZahl(i)
                PrintLine(FFnr1, " " & Variable.ZusNameK(i, k))
            Next
        Next
        PrintLine(FFnr1, "#")

        ' DZLLaden reads up to the '#' after the short names and does not read this last line.
        PrintLine(FFnr1, "#")
        FileClose(FFnr1)
        Variable.DzlMod = False
        Exit Sub
SpeicherFehler:
        FileClose(FFnr1)
        MsgBox(Variable.Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads a descriptor list in the layout DzlSpeichern writes. The matrix becomes all zero and
    ''' the texts empty; a file that fails leaves the project loaded before as it was.
    ''' </summary>
    Sub DZLLaden(ByRef DzlName As Object)
        On Error GoTo LadeFehler
        Dim FFnr, Dz, ZZM As Integer
        ' The local arrays match the limits BlockLesen enforces, up to 199 descriptors with 9
        ' states each, filled from index 1.
        Dim DN(200), DNK(200), ZN(199, 9), ZNK(199, 9), ZC(199, 9) As String
        Dim ZZ(199) As Integer
        FFnr = FreeFile()
        FileOpen(FFnr, DzlName, OpenMode.Input)
        If LineInput(FFnr) <> "$ ScenarioWizard 1.0" Then
            MsgBox(Variable.Signaturfehler, MsgBoxStyle.Exclamation)
            GoTo LadeFehler
        End If
        ' The second line is the file name DzlSpeichern wrote, not a project name.
        LineInput(FFnr)
        ' When NamenLesen returns 0 it has already shown its own message; the handler then adds
        ' Ladefehler.
        Dz = NamenLesen(FFnr, DN, DNK, ZN, ZNK, ZZ, ZZM)
        If Dz = 0 Then GoTo LadeFehler
        FileClose(FFnr)
        ' The matrix is sized to the list just read, with ZZM states per descriptor: 4 descriptors
        ' with at most 3 states give bounds (4, 3, 4, 3), every entry 0.
        Dim M4(Dz, ZZM, Dz, ZZM) As Integer
        ' The texts start as Nothing; ProjektUebernehmen turns each into an empty string.
        Dim T(Dz, Dz) As String
        ' An empty project name and an unfilled colour table are passed, so every state gets the
        ' default colour.
        ProjektUebernehmen("", Dz, DN, DNK, ZN, ZNK, ZC, ZZ, ZZM, M4, T)
        Exit Sub
LadeFehler:
        FileClose(FFnr)
        MsgBox(Variable.Ladefehler, MsgBoxStyle.Exclamation)
        ' DZLOpen is set False while CIMFlag is left as it was.
        Variable.DZLOpen = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes the scenario list in the version 3.0 layout SLMLaden reads: signature, a header line,
    ''' the count, a blank line, then one WriteLine record per scenario with strings in quotes and
    ''' fields separated by commas.
    ''' </summary>
    Sub SLMSpeichern(ByRef SLMName As Object)
        On Error GoTo SpeicherFehler
        Dim FFnr1, i As Integer
        Dim TI As String
        Dim X As Integer = 0

        FFnr1 = FreeFile()
        FileOpen(FFnr1, SLMName, OpenMode.Output)
        PrintLine(FFnr1, "$ ScenarioWizard 3.0")
        ' A leading '#' on the header marks ensemble data; SLMLaden reads it as ZusFlag and then
        ' shows SLMProtokollE.
        If (Variable.EnsZahl > 0) Then
            PrintLine(FFnr1, "#" & Variable.X_SLM)
        Else
            PrintLine(FFnr1, Variable.X_SLM)
        End If
        PrintLine(FFnr1, Variable.SznZahl)
        PrintLine(FFnr1)
        For i = 1 To Variable.SznZahl
            ' In Visual Basic Nothing compares equal to '', so a missing title is written as an
            ' empty quoted string.
            If Variable.SznTitel(i) <> "" Then
                TI = Variable.SznTitel(i)
            Else
                TI = ""
            End If
            ' With ensemble data the record holds IK(i) and two zeros in place of KO, NIK and W,
            ' keeping six fields either way.
            If (Variable.EnsZahl > 0) Then
                WriteLine(FFnr1, Variable.SznList(i), Variable.gList(i), Variable.IK(i), X, X, TI)
            Else
                WriteLine(FFnr1, Variable.SznList(i), Variable.gList(i), Variable.KO(i), Variable.NIK(i), Variable.W(i), TI)
            End If
        Next
        FileClose(FFnr1)
        Exit Sub
SpeicherFehler:
        FileClose(FFnr1)
        MsgBox(Variable.Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads a version 2.0 or 3.0 scenario list, checks each scenario code against the current
    ''' descriptors, recomputes the per-scenario values, prints the list into the output window and
    ''' keeps a copy of it in the arrays ending in 0.
    ''' </summary>
    Sub SLMLaden(ByRef SLMName As Object)
        Dim ZusFlag As Boolean
        Dim SignatureLVA As String
        Dim Ensemble_2_Flag As Boolean
        On Error GoTo SLMLoadError
        Dim FFnr As Integer = FreeFile()
        FileOpen(FFnr, SLMName, OpenMode.Input)
        SignatureLVA = ""
        Dim i, j As Integer
        Input(FFnr, SignatureLVA)

        'Signature prüfen

        If (SignatureLVA <> "$ ScenarioWizard 2.0" _
        And SignatureLVA <> "$ ScenarioWizard 3.0") Then
            MsgBox(Variable.Signaturfehler, MsgBoxStyle.Exclamation)
            GoTo SLMLoadError
        End If
        ' Only the 3.0 layout carries the title as a sixth field; after a 2.0 file the titles stay
        ' empty from the ReDim.
        If (SignatureLVA = "$ ScenarioWizard 2.0") Then
            Ensemble_2_Flag = False
        Else
            Ensemble_2_Flag = True
        End If

        Input(FFnr, SignatureLVA)

        ' SLMSpeichern starts this header line with '#' for ensemble data.
        If Mid(SignatureLVA, 1, 1) = "#" Then
            ZusFlag = True
        Else
            ZusFlag = False
        End If

        'Daten einlesen

        Input(FFnr, Variable.SznZahl)

        ' The lists are recreated at a fixed size, so indices 1 to 10000 can be filled; a larger
        ' count raises an index error that ends in SLMLoadError.
        ReDim Variable.SznList(10000)
        ReDim Variable.SznTitel(10001)
        ReDim Variable.gList(10000)
        ReDim Variable.KO(10000)
        ReDim Variable.NIK(10000)
        ReDim Variable.W(10000)

        ' Reads the blank line SLMSpeichern writes after the count.
        Input(FFnr, SignatureLVA) 'Leerzeile überlesen

        For i = 1 To Variable.SznZahl
            ' KO, NIK and W are read to keep each record aligned in the file; further down they
            ' are replaced by computed values.
            Input(FFnr, Variable.SznList(i))
            Input(FFnr, Variable.gList(i))
            Input(FFnr, Variable.KO(i))
            Input(FFnr, Variable.NIK(i))
            Input(FFnr, Variable.W(i))

            If Ensemble_2_Flag Then
                Input(FFnr, Variable.SznTitel(i))
            End If
        Next i

        'Szenarienliste auf Plausibilität prüfen 

        For i = 1 To Variable.SznZahl
            ' Each descriptor's state is the single digit at position 2·j of the code: in a code
            ' whose 2nd and 4th characters are 2 and 1, descriptor 1 has state 2 and descriptor 2
            ' state 1. A digit below 1, a non-digit (Val gives 0) or a state above ZusZahlM
            ' rejects the whole file.
            For j = 1 To Variable.DesZahl
                If Val(Mid(Variable.SznList(i), 2 * j, 1)) < 1 Then GoTo SLMLoadError 'Ungültige Sznwahl
                If Val(Mid(Variable.SznList(i), 2 * j, 1)) > Variable.ZusZahlM Then GoTo SLMLoadError 'ungültige Sznwahl
            Next j
        Next i

        SignatureLVA = ""
        SignatureLVA = IO.Path.GetFileName(SLMName)
        ' Only the first output option is set before the output window opens.
        Variable.OptAus1 = True
        Variable.OptAus2 = False
        Variable.OptAus3 = False
        Variable.OptAus4 = False
        frmSAusgabe.Show()
        With frmSAusgabe.txtAusgabe
            .Text = Variable.X_SLM & " " & SignatureLVA & ":" & vbCrLf
            .Text = .Text & vbCrLf
            If ZusFlag Then
                .Text = .Text & Variable.SLMProtokollE & vbCrLf
            Else
                .Text = .Text & Variable.SLMProtokoll & vbCrLf
            End If
            .Text = .Text & vbCrLf
            Dim t As String
            For i = 1 To Variable.SznZahl
                ' The loaded KO, NIK and W are replaced by values from Auswertung for scenario i
                ' and by IK_Anzahl.
                Variable.KO(i) = Auswertung.ConIdx(i)
                Variable.NIK(i) = Variable.IK_Anzahl
                Variable.W(i) = Auswertung.TIS(i)
                ' Format keeps a negative value's sign, so positive values get a leading space to
                ' line up the columns: -5 gives '-005', 5 gives ' 005'.
                If Variable.KO(i) < 0 Then
                    t = Format(Variable.KO(i), "000")
                Else
                    t = " " & Format(Variable.KO(i), "000")
                End If
                ' Each line shows the running number, the code, gList with eight digits, KO, NIK,
                ' W and the title.
                .Text = .Text & Format(i, "0000") & "  " & Variable.SznList(i) _
         & "  " & Format(Variable.gList(i), "00000000") & "  " & _
                t & "  " & Format(Variable.NIK(i), "000") & "  " & Format(Variable.W(i), "00000") & "  " & Variable.SznTitel(i)
                .Text = .Text & vbCrLf
            Next
        End With
        FileClose(FFnr)

        ' The arrays ending in 0 are sized to the loaded count and hold a copy of the list as
        ' loaded, recomputed values included.
        ReDim Variable.SznList0(Variable.SznZahl)
        ReDim Variable.gList0(Variable.SznZahl)
        ReDim Variable.KO0(Variable.SznZahl)
        ReDim Variable.NIK0(Variable.SznZahl)
        ReDim Variable.W0(Variable.SznZahl)
        ReDim Variable.SznTitel0(Variable.SznZahl)

        Variable.SznZahl0 = Variable.SznZahl
        For i = 1 To Variable.SznZahl
            Variable.SznList0(i) = Variable.SznList(i)
            Variable.gList0(i) = Variable.gList(i)
            Variable.KO0(i) = Variable.KO(i)
            Variable.NIK0(i) = Variable.NIK(i)
            Variable.W0(i) = Variable.W(i)
            Variable.SznTitel0(i) = Variable.SznTitel(i)
        Next i

        Exit Sub

SLMLoadError:
        FileClose(FFnr)
        MsgBox(Variable.Ladefehler, MsgBoxStyle.Exclamation)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Writes the matrix as an HTML table: a label column, then per descriptor one column per
    ''' state, with an empty gap column between descriptors. Borders are set cell by cell with
    ''' inline styles, so the checks on last row and last column decide which cells carry the right
    ''' and bottom edges.
    ''' </summary>
    Sub Export(ByRef FileName As Object)
        On Error GoTo SpeicherFehler

        Dim i, j, k, m As Integer
        ' Diagonal(i, j) tells whether block (i, j) is drawn with grid and values; it is False
        ' only when OptLeersektor is set and every entry of the block is zero.
        Dim Diagonal(Variable.DesZahl, Variable.DesZahl) As Boolean
        Dim longestLength As Integer

        'Zeilenweise Leerzeichen füllen

        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.DesZahl
                Dim FirstFlag As Boolean = True
                For k = 1 To Variable.ZusZahl(i)
                    For m = 1 To Variable.ZusZahl(j)
                        If Variable.CIM(i, k, j, m) <> 0 Then
                            FirstFlag = False
                        End If
                    Next
                Next
                If (Variable.OptLeersektor = True) And (FirstFlag = True) Then
                    Diagonal(i, j) = False
                Else
                    Diagonal(i, j) = True
                End If
            Next
        Next

        'CIM-Typ ermitteln

        Dim FirstFlag2 As Boolean = True

        ' FirstFlag2 stays True when all blocks of a descriptor on itself are zero, the same test
        ' CIMLaden uses for Diag; those blocks are then left blank in the table.
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                For k = 1 To Variable.ZusZahl(i)
                    If Variable.CIM(i, j, i, k) <> 0 Then
                        FirstFlag2 = False
                    End If
                Next
            Next
        Next

        Dim FFName As Integer

        '************************************************

        longestLength = 0

        'Maximale Stringbreite ermitteln

        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                ' The base width is the longest short state name or printed value; Str puts a
                ' space before a non-negative number, so 12 counts as three characters.
                If Len(Variable.ZusNameK(i, j)) > longestLength Then longestLength = Len(Variable.ZusNameK(i, j))
            Next j
        Next i
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                For k = 1 To Variable.DesZahl
                    For m = 1 To Variable.ZusZahl(k)
                        If Len(Str(Variable.CIM(i, j, k, m))) > longestLength Then longestLength = Len(Str(Variable.CIM(i, j, k, m)))
                    Next m
                Next k
            Next j
        Next i

        ' The width is scaled by 4.5 with integer division: a longest entry of 5 characters gives
        ' 22, so state columns get width 44 and gap columns 22.
        longestLength = (9 * longestLength) \ 2 '1,8 =(DC+5) /DC --Textbreite / Ziffer- breite als Faktor

        FFName = FreeFile()
        FileOpen(FFName, FileName, OpenMode.Output)
        PrintLine(FFName, "<html>")
        PrintLine(FFName, "<head>")
        PrintLine(FFName, "<title>CIM Name</title>")
        PrintLine(FFName, "</head>")
        PrintLine(FFName, "<body>")
        PrintLine(FFName, "<font face='Arial,Times'>")
        PrintLine(FFName, "<table align=center border='0' cellspacing='0'>")
        PrintLine(FFName, "<colgroup>")

        ' This first col is the label column; the loop adds ZusZahl(i) state columns per
        ' descriptor and a narrower gap column after each descriptor but the last.
        PrintLine(FFName, "<col>")
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                PrintLine(FFName, "<col width=" & Str(2 * longestLength) & " span=1>")
            Next
            If i < Variable.DesZahl Then
                PrintLine(FFName, "<col width=" & Str(longestLength) & " span=1>")
            End If
        Next

        PrintLine(FFName, "</colgroup>")

        PrintLine(FFName, "  <tr>")
        ' First header row: a grey cell over the label or gap column, then the descriptor's short
        ' name spanning its state columns; the last descriptor's cell also carries the right edge.
        For i = 1 To Variable.DesZahl
            PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-top:solid windowtext .5pt;border-right:solid windowtext .5pt'>&nbsp;</td>")
            If i = Variable.DesZahl Then
                PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-top:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap colspan=" & Str(Variable.ZusZahl(i)) & " align='center'> <b>" & Variable.DesNameK(i) & "</b> </td>")
            Else
                PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-top:solid windowtext .5pt' nowrap colspan=" & Str(Variable.ZusZahl(i)) & " align='center'> <b>" & Variable.DesNameK(i) & "</b> </td>")
            End If
        Next
        PrintLine(FFName, "  </tr>")

        PrintLine(FFName, "  <tr>")

        ' Second header row: the short state names, the very last carrying both the bottom and the
        ' right edge.
        For i = 1 To Variable.DesZahl
            PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-bottom:solid windowtext .5pt;border-right:solid windowtext .5pt'>&nbsp;</td>")
            For j = 1 To Variable.ZusZahl(i)
                If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                    PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-bottom:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap align='center'>" & Variable.ZusNameK(i, j) & "</td>")
                Else
                    PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-bottom:solid windowtext .5pt' nowrap align='center'>" & Variable.ZusNameK(i, j) & "</td>")
                End If
            Next
        Next

        PrintLine(FFName, "  </tr>")

        ' Each descriptor gets a name row followed by one row per state.
        For i = 1 To Variable.DesZahl
            PrintLine(FFName, "  <tr>")
            PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap> <b>" & Variable.DesName(i) & "</b> </td>")
            For j = 1 To Variable.DesZahl
                For m = 1 To Variable.ZusZahl(j)
                    ' In the name row a cell above a drawn block carries a bottom border, which
                    ' becomes that block's top edge.
                    If i = j And FirstFlag2 Then

                        If j = Variable.DesZahl And m = Variable.ZusZahl(j) Then
                            PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                        Else
                            PrintLine(FFName, "    <td></td>")
                        End If
                    Else
                        If j = Variable.DesZahl And m = Variable.ZusZahl(j) Then
                            If Diagonal(i, j) = True Then

                                PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                            Else
                                PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                            End If
                        Else
                            If Diagonal(i, j) = True Then
                                PrintLine(FFName, "    <td style='border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                            Else
                                PrintLine(FFName, "    <td>&nbsp;</td>")
                            End If
                        End If
                    End If
                Next
                ' The gap column gets an empty cell in the name row so the columns stay aligned.
                If j < Variable.DesZahl Then
                    PrintLine(FFName, "    <td></td>")
                End If
            Next
            PrintLine(FFName, "  </tr>")

            ' The last state row's label cell closes the descriptor's label block with a bottom
            ' border.
            For j = 1 To Variable.ZusZahl(i)
                PrintLine(FFName, "  <tr>")
                If j = Variable.ZusZahl(i) Then
                    PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt' nowrap>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Variable.ZusName(i, j) & "</td>")
                Else
                    PrintLine(FFName, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Variable.ZusName(i, j) & "</td>")
                End If
                For k = 1 To Variable.DesZahl
                    For m = 1 To Variable.ZusZahl(k)
                        ' Blocks of a descriptor on itself stay empty when FirstFlag2 is set;
                        ' otherwise a drawn block shows each value with right and bottom borders,
                        ' forming a grid, and a hidden block shows only the table's outer edges.
                        If i = k And FirstFlag2 Then
                            If k = Variable.DesZahl And m = Variable.ZusZahl(k) Then
                                If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                    PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                Else
                                    PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                                End If
                            Else
                                If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                    PrintLine(FFName, "    <td style='border-bottom:solid windowtext .5pt'> &nbsp; </td>")
                                Else
                                    PrintLine(FFName, "    <td> </td>")
                                End If
                            End If
                        Else
                            If Diagonal(i, k) = True Then
                                PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt' nowrap align='center'>" & Str(Variable.CIM(i, j, k, m)) & "</td>")
                            Else
                                If k = Variable.DesZahl And m = Variable.ZusZahl(k) Then
                                    If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                        PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                    Else
                                        PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                                    End If
                                Else
                                    If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                        PrintLine(FFName, "    <td style='border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                    Else
                                        PrintLine(FFName, "    <td>&nbsp;</td>")
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' The gap cell after block k carries a right border when block k+1 is drawn,
                    ' which gives that block its left edge; the gap before descriptor i's own
                    ' block stays blank when FirstFlag2 is set.
                    If k < Variable.DesZahl Then
                        If i = k + 1 And FirstFlag2 Then
                            If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                PrintLine(FFName, "    <td style='border-bottom:solid windowtext .5pt'> &nbsp; </td>")
                            Else
                                PrintLine(FFName, "    <td> </td>")
                            End If
                        Else
                            If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                If Diagonal(i, k + 1) = True Then
                                    PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                Else
                                    PrintLine(FFName, "    <td style='border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                End If
                            Else
                                If Diagonal(i, k + 1) = True Then
                                    PrintLine(FFName, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                                Else
                                    PrintLine(FFName, "    <td>&nbsp;</td>")
                                End If
                            End If
                        End If
                    End If
                Next
                PrintLine(FFName, "  </tr>")
            Next
        Next

        '     Bilanz-Zeile optional

        If Variable.OptExpBalRow Then

            ' Optional balance rows: an empty spacer row, then a row with the label in its first
            ' cell and bordered empty cells. ZusZahl(i) + 1 cells per descriptor add up to the
            ' table's column count, label and gap columns included.
            PrintLine(FFName, "<tr>")
            For i = 1 To Variable.DesZahl
                For j = 1 To Variable.ZusZahl(i) + 1
                    PrintLine(FFName, "<td>&nbsp;</td>")
                Next
            Next
            PrintLine(FFName, "</tr>")

            PrintLine(FFName, "<tr>")
            For i = 1 To Variable.DesZahl
                For j = 1 To Variable.ZusZahl(i) + 1
                    If i = 1 And j = 1 Then
                        PrintLine(FFName, "<td bgcolor='#D0D0D0' style='border:solid windowtext .5pt'>&nbsp;<b>" & Variable.X_frmSchritt_Bilanz & "</b></td>")
                    Else
                        If j > 1 Then
                            PrintLine(FFName, "<td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt;border-top:solid windowtext .5pt'></td>")
                        Else
                            PrintLine(FFName, "<td style='border-right:solid windowtext .5pt'></td>")
                        End If
                    End If
                Next
            Next
            PrintLine(FFName, "</tr>")

        End If

        PrintLine(FFName, "</table>")
        PrintLine(FFName, "</font>")
        PrintLine(FFName, "</body>")
        PrintLine(FFName, "</html>")
        FileClose(FFName)

        Exit Sub
        '**********************************************************************************************
SpeicherFehler:
        FileClose(FFName)
        MsgBox(Variable.Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes the same table as Export with each descriptor's selected state (Wahl) marked: its row
    ''' is greyed, a 'v' row marks its column, and a final balance row sums for each state the
    ''' impacts it receives from all selected states.
    ''' </summary>
    Sub ExportBilanz(ByRef FileName As Object)
        On Error GoTo SpeicherFehler

        Dim FFname As Integer 'Deklaration der lokalen Variablen
        Dim SumW, i, j, k, m, Anz As Integer
        Dim Diagonal(Variable.DesZahl, Variable.DesZahl) As Boolean
        Dim Col, CellBez, RowBez As String
        Dim longestLength As Integer

        'Zeilenweise Leerzeichen füllen

        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.DesZahl
                Dim First As Boolean = True
                For k = 1 To Variable.ZusZahl(i)
                    For m = 1 To Variable.ZusZahl(j)
                        If Variable.CIM(i, k, j, m) <> 0 Then
                            First = False
                        End If
                    Next
                Next
                If (Variable.OptLeersektor) And (First) Then
                    Diagonal(i, j) = False
                Else
                    Diagonal(i, j) = True
                End If
            Next
        Next

        'CIM-Typ ermitteln

        Dim First2 As Boolean = True

        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                For k = 1 To Variable.ZusZahl(i)
                    If Variable.CIM(i, j, i, k) <> 0 Then
                        First2 = False
                    End If
                Next
            Next
        Next

        '************************************************

        longestLength = 0

        'Maximale Stringbreite ermitteln

        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                If Len(Variable.ZusNameK(i, j)) > longestLength Then longestLength = Len(Variable.ZusNameK(i, j))
            Next j
        Next i
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                For k = 1 To Variable.DesZahl
                    For m = 1 To Variable.ZusZahl(k)
                        If Len(Str(Variable.CIM(i, j, k, m))) > longestLength Then longestLength = Len(Str(Variable.CIM(i, j, k, m)))
                    Next m
                Next k
            Next j
        Next i

        'Maximale Bilanz-Stringbreite ermitteln

        For i = 1 To Variable.DesZahl
            If Variable.ZWahl(i) = 0 Then
                For j = 1 To Variable.ZusZahl(i)
                    SumW = 0
                    For k = 1 To Variable.DesZahl
                        ' Balance sums of descriptors with ZWahl(i) = 0 are printed as numbers
                        ' below, so they count toward the column width too.
                        SumW = SumW + Variable.CIM(k, Variable.Wahl(k), i, j)
                    Next k
                    If Len(Str(SumW)) > longestLength Then longestLength = Len(Str(SumW))
                Next j
            End If
        Next i

        longestLength = (9 * longestLength) \ 2 '1,8 =(DC+5) /DC --Textbreite / Ziffer- breite als Faktor

        FFname = FreeFile()
        FileOpen(FFname, FileName, OpenMode.Output)
        PrintLine(FFname, "<html>")
        PrintLine(FFname, "<head>")
        PrintLine(FFname, "<title>CIM Name</title>")
        PrintLine(FFname, "</head>")
        PrintLine(FFname, "<body>")
        PrintLine(FFname, "<font face='Arial,Times'>")
        PrintLine(FFname, "<table align=center border='0' cellspacing='0'>")
        PrintLine(FFname, "<colgroup>")

        PrintLine(FFname, "<col>")
        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                PrintLine(FFname, "<col width=" & Str(2 * longestLength) & " span=1>")
            Next
            If i < Variable.DesZahl Then
                PrintLine(FFname, "<col width=" & Str(longestLength) & " span=1>")
            End If
        Next

        PrintLine(FFname, "</colgroup>")

        PrintLine(FFname, "  <tr>")
        For i = 1 To Variable.DesZahl
            PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-top:solid windowtext .5pt;border-right:solid windowtext .5pt'>&nbsp;</td>")
            If i = Variable.DesZahl Then
                PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-top:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap colspan=" & Str(Variable.ZusZahl(i)) & " align='center'> <b>" & Variable.DesNameK(i) & "</b> </td>")
            Else
                PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-top:solid windowtext .5pt' nowrap colspan=" & Str(Variable.ZusZahl(i)) & " align='center'> <b>" & Variable.DesNameK(i) & "</b> </td>")
            End If
        Next
        PrintLine(FFname, "  </tr>")

        PrintLine(FFname, "  <tr>")

        For i = 1 To Variable.DesZahl
            PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-bottom:solid windowtext .5pt;border-right:solid windowtext .5pt'>&nbsp;</td>")
            For j = 1 To Variable.ZusZahl(i)
                If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                    PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-bottom:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap align='center'>" & Variable.ZusNameK(i, j) & "</td>")
                Else
                    PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-bottom:solid windowtext .5pt' nowrap align='center'>" & Variable.ZusNameK(i, j) & "</td>")
                End If
            Next
        Next

        PrintLine(FFname, "  </tr>")

        For i = 1 To Variable.DesZahl
            PrintLine(FFname, "  <tr>")
            PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap> <b>" & Variable.DesName(i) & "</b> </td>")
            For j = 1 To Variable.DesZahl
                For m = 1 To Variable.ZusZahl(j)
                    If i = j And First2 Then

                        If j = Variable.DesZahl And m = Variable.ZusZahl(j) Then
                            PrintLine(FFname, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                        Else
                            PrintLine(FFname, "    <td></td>")
                        End If
                    Else
                        If j = Variable.DesZahl And m = Variable.ZusZahl(j) Then
                            If Diagonal(i, j) Then
                                PrintLine(FFname, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                            Else
                                PrintLine(FFname, "    <td style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                            End If
                        Else
                            If Diagonal(i, j) Then
                                PrintLine(FFname, "    <td style='border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                            Else
                                PrintLine(FFname, "    <td>&nbsp;</td>")
                            End If
                        End If
                    End If
                Next
                If j < Variable.DesZahl Then
                    PrintLine(FFname, "    <td></td>")
                End If
            Next
            PrintLine(FFname, "  </tr>")

            For j = 1 To Variable.ZusZahl(i)
                ' CellBez greys every matrix cell in the row of the descriptor's selected state.
                If j = Variable.Wahl(i) Then
                    CellBez = " bgcolor='#D0D0D0'"
                Else
                    CellBez = ""
                End If
                PrintLine(FFname, "  <tr>")
                If j = Variable.ZusZahl(i) Then
                    PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt' nowrap>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Variable.ZusName(i, j) & "</td>")
                Else
                    PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-left:solid windowtext .5pt;border-right:solid windowtext .5pt' nowrap>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Variable.ZusName(i, j) & "</td>")
                End If
                For k = 1 To Variable.DesZahl
                    For m = 1 To Variable.ZusZahl(k)
                        If i = k And First2 Then
                            If k = Variable.DesZahl And m = Variable.ZusZahl(k) Then
                                If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                    PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                Else
                                    PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                                End If
                            Else
                                If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                    PrintLine(FFname, "    <td" & CellBez & " style='border-bottom:solid windowtext .5pt'> &nbsp; </td>")
                                Else
                                    PrintLine(FFname, "    <td" & CellBez & "> &nbsp; </td>")
                                End If
                            End If
                        Else
                            ' With NumberFlag set values appear as numbers; otherwise as a run of
                            ' signs as long as the value: 2 gives '++', -3 gives '---', 0 an empty
                            ' cell.
                            If Variable.NumberFlag Then
                                Col = Str(Variable.CIM(i, j, k, m))
                            Else
                                If Variable.CIM(i, j, k, m) > 0 Then
                                    Col = StrDup(Abs(Variable.CIM(i, j, k, m)), "+")
                                Else
                                    Col = StrDup(Abs(Variable.CIM(i, j, k, m)), "-")
                                End If
                                If Variable.CIM(i, j, k, m) = 0 Then
                                    Col = "&nbsp;"
                                End If
                            End If
                            If Diagonal(i, k) Then
                                PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt' nowrap align='center'>" & Col & "</td>")
                            Else
                                If k = Variable.DesZahl And m = Variable.ZusZahl(k) Then
                                    If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                        PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                    Else
                                        PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                                    End If
                                Else
                                    If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                        PrintLine(FFname, "    <td" & CellBez & " style='border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                    Else
                                        PrintLine(FFname, "    <td" & CellBez & ">&nbsp;</td>")
                                    End If
                                End If
                            End If
                        End If

                    Next
                    If k < Variable.DesZahl Then
                        If i = k + 1 And First2 Then
                            If i = Variable.DesZahl And j = Variable.ZusZahl(i) Then
                                PrintLine(FFname, "    <td" & CellBez & " style='border-bottom:solid windowtext .5pt'> &nbsp; </td>")
                            Else
                                PrintLine(FFname, "    <td" & CellBez & "> &nbsp; </td>")
                            End If
                        Else
                            If (i = Variable.DesZahl) And (j = Variable.ZusZahl(i)) Then
                                If Diagonal(i, k + 1) = True Then
                                    PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                Else
                                    PrintLine(FFname, "    <td" & CellBez & " style='border-bottom:solid windowtext .5pt'>&nbsp;</td>")
                                End If
                            Else
                                If Diagonal(i, k + 1) Then
                                    PrintLine(FFname, "    <td" & CellBez & " style='border-right:solid windowtext .5pt'>&nbsp;</td>")
                                Else
                                    PrintLine(FFname, "    <td" & CellBez & ">&nbsp;</td>")
                                End If
                            End If
                        End If
                    End If
                Next
                PrintLine(FFname, "  </tr>")
            Next
        Next

        ' This extra row marks each descriptor's selected state with 'v' under its column.
        PrintLine(FFname, "  <tr><td></td>")

        For i = 1 To Variable.DesZahl
            For j = 1 To Variable.ZusZahl(i)
                If (j = Variable.Wahl(i)) Then
                    PrintLine(FFname, "    <td align='center'>v</td>")

                Else
                    PrintLine(FFname, "    <td> </td>")
                End If
            Next
            If i < Variable.DesZahl Then
                PrintLine(FFname, "    <td></td>")
            End If
        Next
        PrintLine(FFname, "  </tr>")

        PrintLine(FFname, "  <tr>")
        PrintLine(FFname, "    <td bgcolor='#D0D0D0' style='border-top:solid windowtext .5pt;border-left:solid windowtext .5pt;border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt' nowrap><b>" & Variable.X_frmSchritt_Bilanz & "</b></td>")

        For i = 1 To Variable.DesZahl
            ' Anz becomes the largest balance sum among the descriptor's states, starting from
            ' -30000.
            Anz = -30000
            For j = 1 To Variable.ZusZahl(i)
                SumW = 0
                For k = 1 To Variable.DesZahl
                    ' The balance of state (i, j) adds, over every descriptor k including i
                    ' itself, the impact of k's selected state Wahl(k) on it.
                    SumW = SumW + Variable.CIM(k, Variable.Wahl(k), i, j)
                Next k
                If SumW > Anz Then Anz = SumW
            Next
            For j = 1 To Variable.ZusZahl(i)
                SumW = 0
                For k = 1 To Variable.DesZahl
                    SumW = SumW + Variable.CIM(k, Variable.Wahl(k), i, j)
                Next k
                ' Descriptors with ZWahl(i) other than 0 show '-' instead of the sum.
                If Variable.ZWahl(i) = 0 Then
                    RowBez = Str(SumW)
                Else
                    RowBez = "-"
                End If
                ' Without NumberFlag a marker replaces the cell: '[-]' for a negative sum, '[0]'
                ' for a positive one, '[+]' for the maximum even when it is negative; sums -2, 1,
                ' 3 give '[-]', '[0]', '[+]'. A sum of 0 below the maximum keeps the number or
                ' '-'.
                If Variable.NumberFlag = False Then

                    If SumW < 0 Then
                        RowBez = "[-]"
                    End If

                    If SumW > 0 Then
                        RowBez = "[0]"
                    End If

                    If SumW = Anz Then
                        RowBez = "[+]"
                    End If
                End If
                PrintLine(FFname, "    <td style='border-right:solid windowtext .5pt;border-bottom:solid windowtext .5pt;border-top:solid windowtext .5pt' nowrap align='center'>" & RowBez & "</td>")
            Next
            If i < Variable.DesZahl Then
                PrintLine(FFname, "    <td style='border-right:solid windowtext .5pt'> &nbsp; </td>")
            End If
        Next
        PrintLine(FFname, "  </tr>")

        PrintLine(FFname, "</table>")
        PrintLine(FFname, "</font>")
        PrintLine(FFname, "</body>")
        PrintLine(FFname, "</html>")
        FileClose(FFname)

        Exit Sub
        '**********************************************************************************************
SpeicherFehler:
        FileClose(FFname)
        MsgBox(Variable.Speicherfehler, MsgBoxStyle.Exclamation)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads the matrix from a semicolon-separated text table for the descriptor list already
    ''' loaded, replacing CIM with a new array sized to it.
    ''' </summary>
    Sub Import(ByRef ImportName As Object)

        Dim FFnr3, j, k, m, n, p As Integer
        Dim KN As String
        Dim BZ As String

        On Error GoTo ImportFehler
        FFnr3 = FreeFile()
        FileOpen(FFnr3, ImportName, OpenMode.Input)
        BZ = ""
        ' The first two fields of the file are skipped.
        Input(FFnr3, BZ)
        Input(FFnr3, BZ)

        ' ReDim without Preserve gives a fresh all-zero matrix with ZusZahlM states per
        ' descriptor.
        ReDim Variable.CIM(Variable.DesZahl, Variable.ZusZahlM, Variable.DesZahl, Variable.ZusZahlM)

        For n = 1 To Variable.DesZahl
            BZ = ""
            ' Each descriptor starts with a heading line that is skipped, followed by one line per
            ' state; Input reads a line without commas as one field.
            Input(FFnr3, BZ)
            For m = 1 To Variable.ZusZahl(n)
                BZ = ""
                Input(FFnr3, BZ)
                ' p starts at the 0-based index of the first ';', which is one less than that
                ' semicolon's 1-based position as Mid counts it.
                p = BZ.IndexOf(";")
                ' The step before each descriptor's group skips one field: in 'x;1;2;;3' p moves
                ' onto the first ';' (position 2), reads '1' and '2', then passes the empty field
                ' between groups and reads '3'.
                For j = 1 To Variable.DesZahl
                    p = p + 1
                    For k = 1 To Variable.ZusZahl(j)
                        KN = ""
                        p = p + 1
                        ' Characters up to the next ';' or the line's end form the value; Val
                        ' gives 0 for an empty field, and CInt converts the result.
                        While Mid(BZ, p, 1) <> ";" And p <= Len(BZ)
                            KN = KN + Mid(BZ, p, 1)
                            p = p + 1
                        End While
                        Variable.CIM(n, m, j, k) = CInt(Val(KN))
                    Next
                Next
            Next
        Next
        FileClose(FFnr3)
        Variable.CIMFlag = True
        ' With CIMDateiName cleared, ScwSpeichern later takes the name of the file it writes;
        ' CimMod marks the matrix as unsaved.
        Variable.CIMDateiName = ""      'Cim wurde aus ASCII erzeugt- noch keine .cim-Version vorhanden
        Variable.CimMod = True
        Exit Sub
ImportFehler:
        FileClose(FFnr3)
        MsgBox(Variable.Ladefehler, MsgBoxStyle.Exclamation)
        Variable.CIMFlag = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes a complete project in the layout ScwLaden reads: signature, project name, the two
    ''' name blocks, the state colours, the matrix and every text, with '#' lines between the parts.
    ''' </summary>
    Sub ScwSpeichern(ByRef ScwName As Object)
        On Error GoTo SpeicherFehler
        Dim FFnr1, i, j, k, m, n As Integer
        Dim ScwSignature As String
        Dim flag As Boolean
        FFnr1 = FreeFile()
        FileOpen(FFnr1, ScwName, OpenMode.Output)
        ScwSignature = Variable.CIMDateiName
        ' Without a stored project name the bare file name is used and kept as CIMDateiName.
        If ScwSignature = "" Then
            ScwSignature = IO.Path.GetFileName(ScwName)
            Variable.CIMDateiName = ScwSignature
        End If


        PrintLine(FFnr1, "$ ScenarioWizard 4.0")
        PrintLine(FFnr1, ScwSignature)
        For i = 1 To Variable.DesZahl
            PrintLine(FFnr1, "&" & Variable.DesName(i))
            For j = 1 To Variable.ZusZahl(i)
                PrintLine(FFnr1, " -" & Variable.ZusName(i, j))
            Next
        Next
        PrintLine(FFnr1, "#")
        For i = 1 To Variable.DesZahl
            PrintLine(FFnr1, "&" & Variable.DesNameK(i))
            For j = 1 To Variable.ZusZahl(i)
                PrintLine(FFnr1, " " & Variable.ZusNameK(i, j))
            Next
        Next
        ' The short-name block ends with '#' and one more '#' follows; ScwLaden reads that extra
        ' line after NamenLesen.
        PrintLine(FFnr1, "#")
        PrintLine(FFnr1, "#")

        'Anfügen der Farbcodes

        For i = 1 To Variable.DesZahl
            ' One colour per state in descriptor order; ScwLaden reads them back using the counts
            ' it took from the name blocks.
            For j = 1 To Variable.ZusZahl(i)
                PrintLine(FFnr1, Variable.ZusColor(i, j))
            Next
        Next

        PrintLine(FFnr1, "#")
        PrintLine(FFnr1, "#")

        ' The matrix is written as in CIMSpeichern: one comma-separated line per source state.
        For i = 1 To Variable.DesZahl
            For k = 1 To Variable.ZusZahl(i)
                flag = False
                For m = 1 To Variable.DesZahl
                    For n = 1 To Variable.ZusZahl(m)
                        If flag Then
                            Print(FFnr1, ",")
                        End If
                        Print(FFnr1, Variable.CIM(i, k, m, n))
                        flag = True
                    Next
                Next
                PrintLine(FFnr1)
            Next
        Next

        ' ScwLaden expects this '#' right after the last value, so a matrix with the wrong number
        ' of values fails to load.
        PrintLine(FFnr1, "#")

        'Szenarienbeschreibungen

        PrintLine(FFnr1, "# 0-0")

        ' Texte(0, 0) comes first under the label '# 0-0', then one text per descriptor and one
        ' per ordered pair; here each label line precedes its quoted text, the reverse of the .kom
        ' order.
        PrintLine(FFnr1, Chr(34) & Variable.Texte(0, 0) & Chr(34))

        For i = 1 To Variable.DesZahl
            PrintLine(FFnr1, "# " & Variable.DesNameK(i))
            PrintLine(FFnr1, Chr(34) & Variable.Texte(i, 0) & Chr(34))
        Next

        For i = 1 To Variable.DesZahl
            For k = 1 To Variable.DesZahl
                PrintLine(FFnr1, "# " & Variable.DesNameK(i) & " -> " & Variable.DesNameK(k))
                PrintLine(FFnr1, Chr(34) & Variable.Texte(i, k) & Chr(34))
            Next
        Next

        PrintLine(FFnr1, "#")
        PrintLine(FFnr1, "#")
        FileClose(FFnr1)
        ' Both modified flags are cleared, since the file holds the names as well as the matrix.
        Variable.DzlMod = False
        Variable.CimMod = False
        Exit Sub
SpeicherFehler:
        FileClose(FFnr1)
        MsgBox(Variable.Speicherfehler, MsgBoxStyle.Exclamation)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads a project file in the layout ScwSpeichern writes: the descriptor list, one colour per
    ''' state, the matrix and all texts. No counts are stored; the structure comes from the "&amp;"
    ''' prefixes and the "#" lines. Everything is read into local copies first, so a file that fails
    ''' leaves the project loaded before as it was, with DZLOpen and CIMFlag False.
    ''' </summary>
    Sub ScwLaden(ByRef ScwName As Object)
        On Error GoTo LadeFehler
        Dim FFnr, Dz, ZZM, i, j, k, m As Integer
        ' Same local capacities as in DZLLaden, matching BlockLesen's limits.
        Dim DN(200), DNK(200), ZN(199, 9), ZNK(199, 9), ZC(199, 9) As String
        Dim ZZ(199) As Integer
        Dim Projekt As String
        FFnr = FreeFile()
        FileOpen(FFnr, ScwName, OpenMode.Input)
        If LineInput(FFnr) <> "$ ScenarioWizard 4.0" Then
            MsgBox(Variable.Signaturfehler, MsgBoxStyle.Exclamation)
            GoTo LadeFehler
        End If
        ' The second line is the project name, later stored as CIMDateiName by ProjektUebernehmen.
        Projekt = LineInput(FFnr)
        Dz = NamenLesen(FFnr, DN, DNK, ZN, ZNK, ZZ, ZZM)
        If Dz = 0 Then GoTo LadeFehler
        ' Skips the extra '#' line ScwSpeichern writes after the short-name block.
        LineInput(FFnr)

        'Farbcodes

        For i = 1 To Dz
            ' Colours are read one line per state, ZZ(i) lines per descriptor; two '#' lines
            ' follow them.
            For j = 1 To ZZ(i)
                ZC(i, j) = LineInput(FFnr)
            Next
        Next
        LineInput(FFnr)
        LineInput(FFnr)

        ' The matrix goes into a local array of bounds (Dz, ZZM, Dz, ZZM), read field by field
        ' with Input, so the line breaks between source states act as delimiters.
        Dim M4(Dz, ZZM, Dz, ZZM) As Integer
        For i = 1 To Dz
            For j = 1 To ZZ(i)
                For k = 1 To Dz
                    For m = 1 To ZZ(k)
                        Input(FFnr, M4(i, j, k, m))
                    Next
                Next
            Next
        Next
        If LineInput(FFnr) <> "#" Then GoTo LadeFehler

        'Szenarienbeschreibungen: Texte(0, 0), Texte(i, 0), Texte(i, k), each after its "#" label

        Dim T(Dz, Dz) As String
        ' Each TextLesen call first consumes a '#' label line, so the texts must appear in exactly
        ' the order ScwSpeichern writes them.
        TextLesen(FFnr, T(0, 0))
        For i = 1 To Dz
            TextLesen(FFnr, T(i, 0))
        Next
        For i = 1 To Dz
            For k = 1 To Dz
                TextLesen(FFnr, T(i, k))
            Next
        Next
        FileClose(FFnr)
        ProjektUebernehmen(Projekt, Dz, DN, DNK, ZN, ZNK, ZC, ZZ, ZZM, M4, T)
        Exit Sub
LadeFehler:
        FileClose(FFnr)
        MsgBox(Variable.Ladefehler, MsgBoxStyle.Exclamation)
        Variable.DZLOpen = False
        Variable.CIMFlag = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Skips one label line and reads the quoted text after it; a line not starting with '#' raises
    ''' error 5, which has no handler here and so reaches the calling routine's handler.
    ''' </summary>
    Private Sub TextLesen(ByVal FFnr As Integer, ByRef Text As String)
        If Left(LineInput(FFnr), 1) <> "#" Then Err.Raise(5)
        Input(FFnr, Text)
    End Sub

    ''' <summary>
    ''' Reads both name blocks of a descriptor list and returns the descriptor count, or 0 after
    ''' DesFehler or ZusFehler when the blocks don't fit together. ZZM gets the largest state count.
    ''' </summary>
    Private Function NamenLesen(ByVal FFnr As Integer, ByVal DN() As String, ByVal DNK() As String, _
                                ByVal ZN(,) As String, ByVal ZNK(,) As String, ByVal ZZ() As Integer, _
                                ByRef ZZM As Integer) As Integer
        ' ZZK receives the short-name block's state counts, compared with ZZ below.
        Dim ZZK(199) As Integer
        ' The arrays are passed ByVal, but arrays are reference types, so BlockLesen fills the
        ' caller's arrays.
        Dim Dz As Integer = BlockLesen(FFnr, " -", DN, ZN, ZZ)
        ' -1 means BlockLesen has already shown its message.
        If Dz < 0 Then Return 0
        If Dz = 0 Or BlockLesen(FFnr, " ", DNK, ZNK, ZZK) <> Dz Then
            MsgBox(Variable.DesFehler, MsgBoxStyle.Exclamation)
            Return 0
        End If
        For i As Integer = 1 To Dz
            ' Each descriptor needs at least one state and the same state count in both blocks.
            If ZZ(i) = 0 Or ZZ(i) <> ZZK(i) Then
                MsgBox(Variable.ZusFehler, MsgBoxStyle.Exclamation)
                Return 0
            End If
            ' ZZM starts from the caller's value, 0 in both callers, and ends as the largest state
            ' count: 3 for counts 2, 3, 2.
            ZZM = Max(ZZM, ZZ(i))
        Next
        Return Dz
    End Function

    ''' <summary>
    ''' Reads one name block up to its "#" line: "&amp;" and a descriptor's name, then Praefix and
    ''' the name of each of its states. Returns the descriptor count, -1 after DesFehler or ZusFehler.
    ''' </summary>
    Private Function BlockLesen(ByVal FFnr As Integer, ByVal Praefix As String, ByVal Namen() As String, _
                                ByVal Zustaende(,) As String, ByVal Zahl() As Integer) As Integer
        Dim Dz As Integer = 0
        ' LineInput past the end of the file raises an error, so a block without its closing '#'
        ' line fails in the caller's handler.
        Dim Zeile As String = LineInput(FFnr)
        While Zeile <> "#"
            If Left(Zeile, 1) = "&" Then
                Dz = Dz + 1
                ' The cap of 199 matches the callers' arrays, whose state tables end at index 199.
                If Dz > 199 Then
                    MsgBox(Variable.DesFehler, MsgBoxStyle.Exclamation)
                    Return -1
                End If
                Namen(Dz) = Mid(Zeile, 2)
            ElseIf Dz > 0 And Left(Zeile, Len(Praefix)) = Praefix Then
                Zahl(Dz) = Zahl(Dz) + 1
                ' Nine states per descriptor fill the second dimension of the callers' arrays.
                If Zahl(Dz) > 9 Then
                    MsgBox(Variable.ZusFehler, MsgBoxStyle.Exclamation)
                    Return -1
                End If
                Zustaende(Dz, Zahl(Dz)) = Mid(Zeile, Len(Praefix) + 1)
            Else
                ' Any other line, a state line before the first descriptor included, raises error
                ' 5 for the caller's handler.
                Err.Raise(5)
            End If
            Zeile = LineInput(FFnr)
        End While
        Return Dz
    End Function

    ''' <summary>
    ''' Makes a loaded descriptor list, matrix and texts the current project. CIM and Texte are
    ''' sized to it here, since the routines that write into them don't resize them.
    ''' </summary>
    Private Sub ProjektUebernehmen(ByVal Projekt As String, ByVal Dz As Integer, ByVal DN() As String, _
                                   ByVal DNK() As String, ByVal ZN(,) As String, ByVal ZNK(,) As String, _
                                   ByVal ZC(,) As String, ByVal ZZ() As Integer, ByVal ZZM As Integer, _
                                   ByVal M4(,,,) As Integer, ByVal T(,) As String)
        Dim i, j, k, m As Integer
        Variable.DesZahl = Dz
        Variable.ZusZahlM = ZZM
        ' All slots from 0 to 199 are copied, so names and counts left over from a larger project
        ' are overwritten with the empty values of the local arrays.
        For i = 0 To 199
            Variable.DesName(i) = DN(i)
            Variable.DesNameK(i) = DNK(i)
            Variable.ZusZahl(i) = ZZ(i)
            For j = 0 To 9
                Variable.ZusName(i, j) = ZN(i, j)
                Variable.ZusNameK(i, j) = ZNK(i, j)
                ' A state without a colour gets 'FFFFFF'; DZLLaden passes an unfilled colour
                ' table, so every colour is set this way there.
                Variable.ZusColor(i, j) = IIf(ZC(i, j) = "", "FFFFFF", ZC(i, j))
            Next
        Next
        ' CIM takes the array M4 itself, already sized to the new project.
        Variable.CIM = M4
        ' CIMFlag ends True only if some entry is non-zero, so a list loaded by DZLLaden counts as
        ' having no matrix; Diag becomes 1 when any non-zero entry lies in a block of a descriptor
        ' on itself.
        Variable.CIMFlag = False
        Variable.CIMax = 0
        Variable.Diag = 0
        For i = 1 To Dz
            For j = 1 To ZZ(i)
                For k = 1 To Dz
                    For m = 1 To ZZ(k)
                        If M4(i, j, k, m) <> 0 Then
                            Variable.CIMFlag = True
                            If k = i Then Variable.Diag = 1
                        End If
                        ' As in CIMLaden, an absolute value above 3 sets NumberFlag.
                        If Abs(M4(i, j, k, m)) > 3 Then Variable.NumberFlag = True
                        Variable.CIMax = Max(Variable.CIMax, Abs(M4(i, j, k, m)))
                    Next
                Next
            Next
        Next
        ' Texte refers to the same array as T, so the Nothing entries replaced with '' below are
        ' seen through Texte as well.
        Variable.Texte = T
        Variable.EssayFlag = False
        For i = 0 To Dz
            For k = 0 To Dz
                If T(i, k) Is Nothing Then T(i, k) = ""
                If T(i, k) <> "" Then Variable.EssayFlag = True
            Next
        Next
        frmMain.mnuKommentareZeigen.Enabled = Variable.EssayFlag
        Variable.CIMDateiName = Projekt
        Variable.DZLOpen = True
        Variable.CimMod = False
        Variable.DzlMod = False
        ' A new project starts from its own default selection and as multi-variant, as after Reset.
        Variable.WahlFlag = False
        Variable.OptDesTyp1 = True
        Variable.OptDesTyp2 = False
        Variable.OptDesTyp3 = False
        Variable.OptDesTyp4 = False
    End Sub

    ''' <summary>
    ''' Writes the image in Variable.frm to 'Grafics.bmp', a path relative to the working directory,
    ''' as an uncompressed 24-bit bitmap: a 54-byte header, then the pixel rows with padding.
    ''' </summary>
    Sub SaveGrafics()
        Dim FFNr5, i, j, k, ex, ey As Integer
        Dim bgrFarbe As Color
        Dim Col As Char
        ex = Variable.frm.Width
        ey = Variable.frm.Height

        ' Int rounds toward minus infinity, so -4 · Int(-3·ex/4) is the row size in bytes rounded
        ' up to a multiple of 4, and k is the file size: for ex = 5 and ey = 2 a row takes 16
        ' bytes and the file 54 + 32 = 86.
        k = 54 - 4 * ey * Int(-3 * ex / 4)

        FFNr5 = FreeFile()
        ' Binary mode writes over an older file without shortening it, so that file goes first.
        IO.File.Delete("Grafics.bmp")
        FileOpen(FFNr5, "Grafics.bmp", OpenMode.Binary)
        FilePut(FFNr5, "BM")

        ' Each Integer is written as 4 bytes, in the bitmap header's order: file size, a reserved
        ' zero, the offset 54 of the pixel data and the size 40 of the info header.
        FilePut(FFNr5, k)
        k = 0
        FilePut(FFNr5, k)
        k = 54
        FilePut(FFNr5, k)
        k = 40
        FilePut(FFNr5, k)

        FilePut(FFNr5, ex)
        ' A negative height stores the rows top to bottom, the order in which the loop below
        ' writes them.
        FilePut(FFNr5, -ey)

        Dim n5 As Int16 = 1
        FilePut(FFNr5, n5) 'Bit/Pixeldarstellung
        Dim n6 As Int16 = 24
        FilePut(FFNr5, n6) '24 bit/ 16 bit/ 8 bit- Grafic

        k = 0
        FilePut(FFNr5, k) 'Komprimierung
        FilePut(FFNr5, k) 'Datenvolumen
        FilePut(FFNr5, k) 'Pixel /m horizont
        FilePut(FFNr5, k) 'Pixle/ m vertikal
        FilePut(FFNr5, k) 'Farbe, die als erstes dargestellt wird
        FilePut(FFNr5, k) 'Farben wichtig begin

        'Anzahl Terminatorzeichen
        k = -4 * Int(-3 * ex / 4) - 3 * ex
        ' k now holds the padding per row, 16 - 15 = 1 for ex = 5; each row is filled up to its
        ' multiple of 4 with that many copies of Col.
        Col = "0"c

        For i = 0 To ey - 1

            For j = 0 To ex - 1
                bgrFarbe = Variable.frm.GetPixel(j, i)
                ' The bytes go in blue, green, red order, as 24-bit bitmap pixels are stored.
                FilePut(FFNr5, bgrFarbe.B)
                FilePut(FFNr5, bgrFarbe.G)
                FilePut(FFNr5, bgrFarbe.R)
            Next j
            If k > 0 Then
                For j = 1 To k
                    FilePut(FFNr5, Col)

                Next j
            End If
        Next i
        FileClose(FFNr5)

    End Sub

End Module
