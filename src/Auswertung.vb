' Finds the attractors of a discrete state system and writes them out as a text report. Start
' states come either from walking every combination of descriptor states (Variable.Solver) or from
' Variable.N_MonteCarlo random draws. Each start state is stepped through Sukzession until a state
' repeats or 100 states are reached. The repeating part is stored as an attractor and each later
' run that ends in it raises its count. The finished report goes into frmAusgabe; frmProgress
' shows progress during the search.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module Auswertung
    Dim Link1 As String 'String fuer Aufforderung einen Link zu setzen
    Dim Link2 As String 'String fuer Aufforderung einen Link zu setzen
    Public Sub Attraktor()
        ' Each row is one attractor, at most 1000. Its columns hold the attractor's states in
        ' order as strings; the Do loop stops at 100, so no more than 99 columns are filled.
        Dim Attr(1000, 200) As String
        Dim VRestart As Integer ' Ist 1, wenn die Suche von vorne erfolgen muss
        ' ZahlabOneStep holds the current start state and Zurueck the state being stepped, each
        ' with one value per descriptor from index 1. This caps Variable.DesZahl at 199.
        Dim ZahlabOneStep(199), Zurueck(199) As Integer
        Dim AttrAnzahl As Long 'Anzahl der Attraktoren
        Dim alength(1000) As Long
        Dim Plaenge() As Long
        Dim G As Long, I As Long, J As Long, L As Long, M As Long, P As Long, N As Long
        Dim V As Long
        Dim Dz As Long, LenDez As Long
        Dim LenZus As Long
        Dim jp100 As Single
        Dim Formel As Single ' Genaue Entgings zahl
        Dim N_Formel As Long ' Gaenzzahl fuer alle Zustandsvektoren.
        Dim s As String
        Dim Dble As Long
        Dim CIMZahl As Long
        Dim Durch, Strich1, Strich2 As String
        Dim myFontstyle As Integer
        Dim AlleAttr As String ' Alle Attraktoren zu einem String zusammengefasst.
        Dim Restart, flag_JaNein, flag_uv As Boolean
        Dim A_pos, A_weg As Long
        Dim StringAttr(200) As String

        ' Plaenge(M) counts the runs that ended in attractor M.
        ReDim Plaenge(1000)

        ' Start der Auswertung
        frmProgress.Show()
        ' Formel becomes the natural log of the product of all state counts. The size of the state
        ' space can then be checked without first forming the product.
        Formel = 0
        For G = 1 To Variable.DesZahl
            Formel = Formel + Math.Log(CDbl(Variable.ZusZahl(G)))
        Next
        ' A full enumeration whose log size is above this limit is refused with the overflow
        ' message before N_Formel is multiplied out.
        If Variable.Solver = True And Formel > 43.668 Then
            frmProgress.Close()
            MsgBox(Variable.X_Overflow)
            Exit Sub
        End If
        If Variable.Solver = True Then
            N_Formel = 1
            For G = 1 To Variable.DesZahl
                N_Formel = N_Formel * Variable.ZusZahl(G)
            Next
        Else
            N_Formel = Variable.N_MonteCarlo
        End If
        ' jp100 scales the loop counter to a percentage; with N_Formel = 6, run I = 3 shows 50.
        jp100 = 100 / N_Formel
        ' Every count starts at 1 because the run that first records an attractor is never
        ' incremented; later matching runs add to it.
        For G = 1 To 1000
            Plaenge(G) = 1
        Next
        A_pos = 0
        ' Erzeuegung der Ableitung.
        For G = 1 To Variable.DesZahl
            ZahlabOneStep(G) = 1
        Next
        ' Descriptor 1 starts one below its first state, so the first increment gives the all-ones
        ' start state.
        ZahlabOneStep(1) = 0
        For I = 1 To N_Formel
            frmProgress.pgbAuswertung.Value = Int(jp100 * I)
            If Variable.Solver = True Then
                ' This works like an odometer with each digit running from 1 to ZusZahl(G). With 2
                ' and 3 states the sequence is (1,1), (2,1), then (3,1) carries to (1,2), and so
                ' on for all 6 combinations. The last digit never wraps, because the loop ends
                ' after N_Formel steps.
                ZahlabOneStep(1) = ZahlabOneStep(1) + 1
                For G = 1 To Variable.DesZahl - 1
                    If ZahlabOneStep(G) > Variable.ZusZahl(G) Then
                        ZahlabOneStep(G) = 1
                        ZahlabOneStep(G + 1) = ZahlabOneStep(G + 1) + 1
                    End If
                Next
            Else
                For G = 1 To Variable.DesZahl
                    ' Rnd is in [0,1), so this yields 1 to ZusZahl(G); the clamp keeps the value
                    ' in range at the top end.
                    ZahlabOneStep(G) = Int(Variable.ZusZahl(G) * Rnd() + 1)
                    If ZahlabOneStep(G) > Variable.ZusZahl(G) Then
                        ZahlabOneStep(G) = Variable.ZusZahl(G)
                    End If
                Next
            End If
            For G = 1 To Variable.DesZahl
                Zurueck(G) = ZahlabOneStep(G)
            Next

            J = 1 'Array fuer Berechnung wiederherstellen
            StringAttr(1) = ""
            For G = 1 To Variable.DesZahl
                StringAttr(1) = StringAttr(1) & Str(Zurueck(G))
            Next

            ' Each pass computes the successor state and stores its string at J. The loop ends
            ' once a match is found at some G > 1, or when J reaches 100.
            Do
                J = J + 1
                For G = 1 To Variable.DesZahl
                    Variable.Suk(G) = Zurueck(G)
                Next

                ' The state is copied into Variable.Suk before the call and the successor is read
                ' back from it afterwards.
                Sukzession()

                For G = 1 To Variable.DesZahl
                    Zurueck(G) = Variable.Suk(G)
                Next

                StringAttr(J) = ""
                For G = 1 To Variable.DesZahl
                    StringAttr(J) = StringAttr(J) & Str(Zurueck(G))
                Next
                ' The search runs backward for an earlier equal state. G ends at the match, or at
                ' 1 when none is found. A match at 1 leaves G = 1, so stepping continues and the
                ' repeat is found again one step later. For a fixed point A that means J = 3 and G
                ' = 2.
                For G = J - 1 To 1 Step -1
                    If (StringAttr(G) = StringAttr(J)) = True Or G <= 1 Then
                        Exit For
                    End If
                Next
            Loop While G = 1 And J < 100
            flag_JaNein = False
            If A_pos = 0 Then
                A_pos = 1
                ' States G to J-1 form the cycle. For the run A,B,C,D,C, J = 5 and G = 3, so the
                ' attractor is C,D with length 2. A run cut off at 100 states gives G = 1 and
                ' length 99.
                alength(A_pos) = J - G
                For L = 1 To alength(A_pos)
                    Attr(A_pos, L) = StringAttr(G - 1 + L)
                Next
            Else
                flag_JaNein = True
                For M = 1 To A_pos
                    For L = 1 To alength(M)
                        ' StringAttr(J) lies on the cycle, so comparing it with every stored state
                        ' finds out whether this cycle is already known. A known cycle only raises
                        ' that attractor's count.
                        If Attr(M, L) = StringAttr(J) Then
                            flag_JaNein = False
                            Plaenge(M) = Plaenge(M) + 1
                        End If
                    Next
                Next

            End If
            If flag_JaNein = True Then
                ' After 1000 attractors the index stops growing, so each further new cycle
                ' overwrites slot 1000.
                If A_pos < 1000 Then A_pos = A_pos + 1
                alength(A_pos) = J - G
                For L = 1 To alength(A_pos)
                    Attr(A_pos, L) = StringAttr(G - 1 + L)
                Next
            End If
        Next I
        ' CIMZahl is the sum of the absolute values of every CIM entry over all pairs of
        ' descriptor states; it is printed in the header.
        CIMZahl = 0
        For G = 1 To Variable.DesZahl
            For J = 1 To Variable.ZusZahl(G)
                For L = 1 To Variable.DesZahl
                    For M = 1 To Variable.ZusZahl(L)
                        CIMZahl = CIMZahl + Math.Abs(Variable.CIM(G, J, L, M))
                    Next
                Next
            Next
        Next

        frmProgress.Close()

        ' frmSAusgabe is closed if it is open, and the result is shown in frmAusgabe.
        If frmSAusgabe.Visible = True Then frmSAusgabe.Close()
        frmAusgabe.Show()
        frmAusgabe.Text = Variable.X_frmWAusgabe
        'Ausgabe beginnen
        AlleAttr = Variable.X_AlleAttraktoren1 & Variable.CIMDateiName & ":" & vbCrLf
        ' The next three lines add one header line for whichever KonFlag/Imax setting applies.
        If Variable.KonFlag = False And Variable.Imax = 0 Then
            AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto2 & vbCrLf
        End If
        If Variable.KonFlag = True Then AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto3 & vbCrLf
        If Variable.KonFlag = False And Variable.Imax > 0 Then AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto4 & Str(Variable.Imax) & vbCrLf
        If Variable.FlagBasic = False Then
            If Variable.OptSuk = 1 Then AlleAttr = AlleAttr & Variable.X_frmOptAus_Suk & ": " & Variable.X_frmOptAus_Suk1 & vbCrLf
            If Variable.OptSuk = 2 Then AlleAttr = AlleAttr & Variable.X_frmOptAus_Suk & ": " & Variable.X_frmOptAus_Suk2 & vbCrLf
            If Variable.OptSuk = 3 Then AlleAttr = AlleAttr & Variable.X_frmOptAus_Suk & ": " & Variable.X_frmOptAus_Suk3 & vbCrLf
            If Variable.OptSuk = 4 Then AlleAttr = AlleAttr & Variable.X_frmOptAus_Suk & ": " & Variable.X_frmOptAus_Suk4 & vbCrLf
        End If
        If Variable.Solver = False Then AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto15 & " " & Format(Variable.N_MonteCarlo) & vbCrLf
        AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto5 & Str(CIMZahl) & vbCrLf
        AlleAttr = AlleAttr & vbCrLf
        Restart = False
        ' The ZWahl line is printed only when at least one descriptor has a value above 0.
        For G = 1 To Variable.DesZahl
            If Variable.ZWahl(G) > 0 Then Restart = True
        Next
        If Restart = True Then
            AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto6 & vbCrLf
            For G = 1 To Variable.DesZahl
                AlleAttr = AlleAttr & Str(Variable.ZWahl(G))
            Next
            AlleAttr = AlleAttr & vbCrLf
        End If
        AlleAttr = AlleAttr & vbCrLf
        ' A_pos equal to 1000 means the attractor table was full, so a notice is added.
        If A_pos = 1000 Then
            AlleAttr = AlleAttr & Variable.X_frmSAusgabe_Proto7 & vbCrLf
            AlleAttr = AlleAttr & vbCrLf
        End If
        ' The longest descriptor name, full state name and short state name set the column widths;
        ' names are later cut or padded to these widths.
        LenDez = 0
        For G = 1 To Variable.DesZahl
            If Len(Variable.DesName(G)) > LenDez Then LenDez = Len(Variable.DesName(G))
        Next G
        LenZus = 0
        For G = 1 To Variable.DesZahl
            For J = 1 To Variable.ZusZahl(G)
                If Len(Variable.ZusName(G, J)) > LenZus Then LenZus = Len(Variable.ZusName(G, J))
            Next J
        Next G
        Dim LenZusK As Long = 0
        For G = 1 To Variable.DesZahl
            For J = 1 To Variable.ZusZahl(G)
                If Len(Variable.ZusNameK(G, J)) > LenZusK Then LenZusK = Len(Variable.ZusNameK(G, J))
            Next J
        Next G
        Strich1 = ""
        Strich2 = ""
        For G = 1 To LenDez + LenZus + 2
            Strich1 = Strich1 & "="
            Strich2 = Strich2 & "-"
        Next G
        ' Raw state strings take two characters per descriptor, so the rules are sized to match.
        If Variable.OptAus1 = True Or Variable.OptAus4 = True Then
            Strich1 = StrDup(2 * Variable.DesZahl, "=")
            Strich2 = StrDup(2 * Variable.DesZahl, "-")
        End If
        AlleAttr = AlleAttr & vbCrLf
        For G = 1 To A_pos
            AlleAttr = AlleAttr & Strich1 & vbCrLf
            AlleAttr = AlleAttr & Variable.X_AlleAttraktoren2 & Str(G) & vbCrLf
            ' A length of 99 marks a run cut off at the step limit, and it gets its own message
            ' instead of the cycle length.
            If alength(G) = 99 Then
                AlleAttr = AlleAttr & Variable.X_AlleAttraktoren3 & Str(Plaenge(G)) & vbCrLf
            Else
                AlleAttr = AlleAttr & Variable.X_AlleAttraktoren4 & Str(alength(G)) & vbCrLf
            End If
            AlleAttr = AlleAttr & Variable.X_AlleAttraktoren5 & Str(Plaenge(G)) & vbCrLf
            AlleAttr = AlleAttr & Strich2 & vbCrLf
            If Variable.OptAus1 = True Or Variable.OptAus4 = True Then
                ' The first letter of each descriptor name is printed after a space, which lines
                ' up with the space-and-digit layout of the state strings below it.
                If Variable.OptAus4 = True Then
                    For I = 1 To Variable.DesZahl
                        AlleAttr = AlleAttr & " " & Left(Variable.DesName(I), 1)
                    Next I
                    AlleAttr = AlleAttr & vbCrLf
                End If
                For P = 1 To alength(G)
                    AlleAttr = AlleAttr & Attr(G, P) & vbCrLf
                Next P
                AlleAttr = AlleAttr & Strich1 & vbCrLf
            End If
            If Variable.OptAus2 = True Then
                For I = 1 To Variable.DesZahl ' Alle Gene durchgehen
                    s = Variable.DesName(I) ' Name des Gens
                    If Len(s) > LenDez Then s = Mid(s, 1, LenDez)
                    Do While Len(s) < LenDez
                        s = s & " "
                    Loop
                    AlleAttr = AlleAttr & s & ": "
                    For J = 1 To alength(G)
                        Dble = Val(Mid(Attr(G, J), 2 * I, 1))
                        s = Variable.ZusNameK(I, Dble)
                        If Len(s) > LenZusK Then s = Mid(s, 1, LenZusK)
                        Do While Len(s) < LenZusK
                            s = s & " "
                        Loop
                        AlleAttr = AlleAttr & s & " " 'Name der Zustaende
                    Next J
                    AlleAttr = AlleAttr & vbCrLf
                Next I
                AlleAttr = AlleAttr & Strich1 & vbCrLf
            End If
            If Variable.OptAus3 = True Then
                For I = 1 To Variable.DesZahl ' Alle Gene durchgehen
                    s = Variable.DesName(I) ' Name des Gens
                    If Len(s) > LenDez Then s = Mid(s, 1, LenDez)
                    While Len(s) < LenDez
                        s = s & " "
                    End While
                    AlleAttr = AlleAttr & s & ": "
                    ' A single-state attractor is printed with the full state name; longer cycles
                    ' use short names padded into columns.
                    If alength(G) = 1 Then
                        Dble = Val(Mid(Attr(G, 1), 2 * I, 1))
                        AlleAttr = AlleAttr & Variable.ZusName(I, Dble)
                    Else
                        For J = 1 To alength(G)
                            Dble = Val(Mid(Attr(G, J), 2 * I, 1))
                            s = Variable.ZusNameK(I, Dble)
                            If Len(s) > LenZusK Then s = Mid(s, 1, LenZusK)
                            Do While Len(s) < LenZusK
                                s = s & " "
                            Loop
                            AlleAttr = AlleAttr & s & " " 'Name der Zustaende
                        Next
                    End If
                    AlleAttr = AlleAttr & vbCrLf
                Next I
                AlleAttr = AlleAttr & Strich1 & vbCrLf
            End If
            AlleAttr = AlleAttr & vbCrLf
        Next G
        ' The legend lists each short descriptor name with its full name, followed by its numbered
        ' states.
        If Variable.OptAus4 = True Then
            AlleAttr = AlleAttr & vbCrLf & vbCrLf
            For G = 1 To Variable.DesZahl ' Alle Gene durchgehen
                AlleAttr = AlleAttr & Variable.DesNameK(G) & ": " & Variable.DesName(G) & vbCrLf
                For J = 1 To Variable.ZusZahl(G)
                    AlleAttr = AlleAttr & "  (" & Trim(Str(J)) & ") " & Variable.ZusName(G, J) 'Name der Zustaende
                    AlleAttr = AlleAttr & vbCrLf
                Next J
            Next G
        End If
        frmAusgabe.txtAusgabe.Text = AlleAttr 'Ausgabe
        ' The window title set before the report was built is replaced here, after the text is in
        ' place.
        frmAusgabe.Text = Variable.X_frmSAusgabe
    End Sub
End Module
