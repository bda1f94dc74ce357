' Writes a plain-text protocol file named by ProtName from module-level state. It first writes a
' header describing the run settings and the chosen cluster values. If OptAus1 or OptAus4 is set,
' it then writes one compact row per scenario, and OptAus4 adds a column heading and a legend.
' OptAus2 and OptAus3 each add a framed block per scenario: OptAus2 shows the level texts from
' ZusNameK, and OptAus3 shows those from ZusName. Calling it has side effects: it clears
' FilterFlag and may lower SznZahl from 20000 to 19999 before any scenario is written.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Auswertung
    'Schreibt die Protokolldatei
    Public Sub Protokoll_Datei()
        Dim i As Long
        Dim StrFormat As String
        Dim Line As String
        Dim Markline As String
        Dim Lzus As Long
        Dim Typlaenge As Long
        Dim txt As String
        Dim a As Long, j As Long, k As Long, l As Long
        Dim flag As Boolean

        ' KO entries equal to this marker are printed as a dash instead of a number, in both the
        ' compact rows and the blocks.
        Const invalid As Long = &H7FFFFFFF

        ' FreeFile supplies an unused file number, and Output mode replaces any existing file of
        ' that name.
        a = FreeFile()
        FileOpen(CInt(a), ProtName, OpenMode.Output)
        txt = X_frmSAusgabe_Proto1 & CIMDateiName & ":" & vbCrLf
        ' KonFlag takes precedence, so only one of these three header lines is written: KonFlag
        ' true ignores Imax, and otherwise Imax of zero or above zero chooses the text.
        If KonFlag = False And Imax = 0 Then txt = txt & X_frmSAusgabe_Proto2 & vbCrLf
        If KonFlag = True Then txt = txt & X_frmSAusgabe_Proto3 & vbCrLf
        If KonFlag = False And Imax > 0 Then txt = txt & X_frmSAusgabe_Proto4 & Str(Imax) & vbCrLf
        If FlagBasic = False And OptWeight = 2 Then txt = txt & X_frmOptAus_Gewicht_b & vbCrLf
        ' The extra OptSuk label is added only for OptWeight 3; an OptSuk outside 1 to 4 leaves
        ' the label empty after the colon.
        If FlagBasic = False And OptWeight = 3 Then
            txt = txt & X_frmOptAus_Gewicht_c & ", " & X_frmOptAus_Suk & ": "
            If OptSuk = 1 Then
                txt = txt & X_frmOptAus_Suk1
            End If
            If OptSuk = 2 Then
                txt = txt & X_frmOptAus_Suk2
            End If
            If OptSuk = 3 Then
                txt = txt & X_frmOptAus_Suk3
            End If
            If OptSuk = 4 Then
                txt = txt & X_frmOptAus_Suk4
            End If
            txt = txt & vbCrLf
        End If
        If Solver = False Then txt = txt & X_frmSAusgabe_Proto15 & " " & VB.Format(N_MonteCarlo, "") & vbCrLf
        ' FilterFlag is reset once its line is written, so a later call omits the WTmin line
        ' unless the flag is set again.
        If FilterFlag = True Then
            txt = txt & X_frmSAusgabe_Proto14 & Str(WTmin) & vbCrLf
            FilterFlag = False
        End If
        txt = txt & vbCrLf
        'Cluster
        flag = False
        ' The ZWahl list is printed only if at least one entry is positive.
        For j = 1 To DesZahl
            If ZWahl(j) > 0 Then
                flag = True
            End If
        Next
        If flag = True Then
            Dim strt As String
            If ForceFlag = True Then
                strt = X_frmSAusgabe_Proto6
            Else
                strt = X_frmSAusgabe_Proto6a
            End If
            txt = txt & strt & vbCrLf
            For j = 1 To DesZahl
                ' Str puts a leading space before non-negative numbers, which keeps the printed
                ' values apart, for example 1, 0, 2 becomes " 1 0 2".
                txt = txt & Str(ZWahl(j))
            Next
            txt = txt & vbCrLf
        End If
        txt = txt & vbCrLf
        'Ausgabe zu vieler Szenarios
        If SznZahl = 20000 Then
            SznZahl = 19999
            txt = txt & X_frmSAusgabe_Proto7 & vbCrLf
            txt = txt & vbCrLf
        End If
        Print(CInt(a), txt)
        txt = ""

        If OptAus1 = True Or OptAus4 = True Then
            'NumberFlag
            If NumberFlag = True Then
                If Imax = 0 And OptWeight > 1 Then
                    txt = txt & X_frmSAusgabe_Proto8 & vbCrLf
                End If
                If Imax = 0 And OptWeight = 1 Then
                    txt = txt & X_frmSAusgabe_Proto18 & vbCrLf
                End If
                If Imax > 0 And OptWeight > 1 Then
                    txt = txt & X_frmSAusgabe_Proto17 & vbCrLf
                End If
                If Imax > 0 And OptWeight = 1 Then
                    txt = txt & X_frmSAusgabe_Proto19 & vbCrLf
                End If
            Else
                txt = txt & X_frmSAusgabe_Proto20 & vbCrLf
            End If
            txt = txt & vbCrLf
            Print(CInt(a), txt)
            txt = ""
            If OptAus4 = True Then
                ' The six spaces match the "0000  " row prefix, and each " X" pair puts a factor's
                ' first letter above the character at position 2*j of SznList, which is where that
                ' factor's level digit sits.
                txt = txt & "      "
                For j = 1 To DesZahl
                    txt = txt & " " & VB.Left(DesName(j), 1)
                Next
                txt = txt & vbCrLf
            End If
            Print(CInt(a), txt)
            txt = ""
            For j = 1 To SznZahl
                ' Each row starts with the four-digit scenario number, then the raw SznList text,
                ' then, if NumberFlag is set, the numeric columns in a fixed order.
                txt = txt & VB.Format(j, "0000") & "  " & SznList(j) & "  "
                If NumberFlag = True Then
                    If OptWeight > 1 Then txt = txt & VB.Format(gList(j), "00000000") & "  " '15.04.03
                    ' Format with "0000" adds a minus sign to negative values, so non-negative
                    ' values get a leading space to keep the column width: 12 gives " 0012" and
                    ' -12 gives "-0012".
                    If KO(j) = invalid Then
                        txt = txt & " -  "
                    ElseIf KO(j) < 0 Then
                        txt = txt & VB.Format(KO(j), "0000") & "  "
                    Else
                        txt = txt & " " & VB.Format(KO(j), "0000") & "  "
                    End If
                    If Imax > 0 Then txt = txt & VB.Format(NIK(j), "000") & "  "
                    ' The negative branch uses one digit fewer so both cases are five characters
                    ' wide: -7 gives "-0007" and 7 gives "00007".
                    If W(j) < 0 Then
                        txt = txt & VB.Format(W(j), "0000") 'Short, 19.05.03
                    Else
                        txt = txt & VB.Format(W(j), "00000")
                    End If
                    If SznTitel(j) <> "" Then
                        txt = txt & "  " & SznTitel(j)
                    End If
                End If
                txt = txt & vbCrLf
                Print(CInt(a), txt)
                txt = ""
            Next j
            If OptAus4 = True Then
                txt = txt & vbCrLf & vbCrLf
                For j = 1 To DesZahl
                    ' The legend gives each factor's short and full name, followed by its levels
                    ' numbered from 1, which matches the digits used in SznList.
                    txt = txt & DesNameK(j) & ": " & DesName(j) & vbCrLf
                    For l = 1 To ZusZahl(j)
                        txt = txt & "  " & "(" & Trim(Str(l)) & ") " & ZusName(j, l) & vbCrLf
                    Next l
                Next j
                Print(CInt(a), txt)
                txt = ""
            End If
        End If

        'OptAus2 'änderung 19.05.03
        If OptAus2 = True And SznZahl > 0 Then
            ' Both column widths come from the longest factor name and the longest level text,
            ' plus 2 for ": ". A longest name of 8 and a level text of 5 give rules of 15
            ' characters.
            Dim maxdeslen As Long, linedes As String
            maxdeslen = 0
            For k = 1 To DesZahl
                If VB.Len(DesName(k)) > maxdeslen Then maxdeslen = VB.Len(DesName(k))
            Next
            Lzus = 0
            For k = 1 To DesZahl
                For j = 1 To ZusZahl(k)
                    If VB.Len(ZusNameK(k, j)) > Lzus Then Lzus = VB.Len(ZusNameK(k, j))
                Next j
            Next k
            Typlaenge = maxdeslen + Lzus + 2
            StrFormat = VB.StrDup(CInt(Typlaenge), "=")
            Markline = VB.StrDup(CInt(Typlaenge), "-")
            For i = 1 To SznZahl
                txt = txt & StrFormat & vbCrLf
                txt = txt & X_frmSAusgabe_Proto9 & Str(i) & vbCrLf
                If SznTitel(i) <> "" Then txt = txt & X_frmSAusgabe_Proto9a & SznTitel(i) & vbCrLf
                If NumberFlag = True Then
                    ' Math.Round rounds to the nearest even value at .5 by default, so 2.5 prints
                    ' as 2 and 3.5 as 4.
                    If OptWeight > 1 Then txt = txt & X_frmSAusgabe_Proto10 & Str(Math.Round(gList(i))) & vbCrLf '11.04.03 für alle gültig
                    If KO(i) = invalid Then
                        txt = txt & X_frmSAusgabe_Proto11 & " -  " & vbCrLf
                    Else
                        txt = txt & X_frmSAusgabe_Proto11 & Str(KO(i)) & vbCrLf
                    End If
                    If Imax > 0 Then txt = txt & X_frmSAusgabe_Proto16 & Str(NIK(i)) & vbCrLf
                    txt = txt & X_frmSAusgabe_Proto12 & Str(W(i)) & vbCrLf
                End If
                txt = txt & Markline & vbCrLf
                For j = 1 To DesZahl
                    linedes = DesName(j)
                    If VB.Len(linedes) > maxdeslen Then linedes = VB.Left(linedes, maxdeslen)
                    ' Names are padded with spaces to maxdeslen, so the colons line up under each
                    ' other.
                    Do Until VB.Len(linedes) >= maxdeslen
                        linedes = linedes & " "
                    Loop
                    txt = txt & linedes & ": "
                    ' The level index is the single character at position 2*j of the scenario
                    ' string. For " 2 1 3" and j = 2 that is the fourth character, "1". Val
                    ' returns 0 for a blank or non-digit, giving index 0.
                    k = CLng(Val(Mid(SznList(i), 2 * j, 1)))
                    Line = ZusNameK(j, k)
                    If VB.Len(Line) > Lzus Then Line = VB.Left(Line, Lzus)
                    ' Level texts are padded to Lzus, so every line in a block has the same
                    ' length.
                    Do Until VB.Len(Line) >= Lzus
                        Line = Line & " "
                    Loop
                    txt = txt & Line & " "

                    txt = txt & vbCrLf
                Next j
                txt = txt & StrFormat & vbCrLf
                txt = txt & vbCrLf
                ' Each scenario block is written and the buffer emptied right away, so txt never
                ' holds more than one scenario.
                Print(CInt(a), txt)
                txt = ""
            Next i
        End If
        'OptAus3
        If OptAus3 = True And SznZahl > 0 Then
            ' These declarations are allowed to repeat the names above because each If block has
            ' its own scope.
            Dim maxdeslen As Long, linedes As String
            maxdeslen = 0
            For k = 1 To DesZahl
                If VB.Len(DesName(k)) > maxdeslen Then maxdeslen = VB.Len(DesName(k))
            Next
            Lzus = 0

            For k = 1 To DesZahl
                For j = 1 To ZusZahl(k)
                    If VB.Len(ZusName(k, j)) > Lzus Then Lzus = VB.Len(ZusName(k, j))
                Next j
            Next k
            Typlaenge = maxdeslen + Lzus + 2
            StrFormat = VB.StrDup(CInt(Typlaenge), "=")

            Markline = VB.StrDup(CInt(Typlaenge), "-")
            For i = 1 To SznZahl
                txt = txt & StrFormat & vbCrLf
                txt = txt & X_frmSAusgabe_Proto9 & Str(i) & vbCrLf
                If SznTitel(i) <> "" Then txt = txt & X_frmSAusgabe_Proto9a & SznTitel(i) & vbCrLf
                If NumberFlag = True Then
                    If OptWeight > 1 Then txt = txt & X_frmSAusgabe_Proto10 & Str(Math.Round(gList(i))) & vbCrLf '11.04.03 für alle gültig
                    If KO(i) = invalid Then
                        txt = txt & X_frmSAusgabe_Proto11 & " -  " & vbCrLf
                    Else
                        txt = txt & X_frmSAusgabe_Proto11 & Str(KO(i)) & vbCrLf
                    End If
                    If Imax > 0 Then txt = txt & X_frmSAusgabe_Proto16 & Str(NIK(i)) & vbCrLf
                    txt = txt & X_frmSAusgabe_Proto12 & Str(W(i)) & vbCrLf
                End If
                txt = txt & Markline & vbCrLf
                For j = 1 To DesZahl
                    linedes = DesName(j)
                    If VB.Len(linedes) > maxdeslen Then linedes = VB.Left(linedes, maxdeslen)
                    Do Until VB.Len(linedes) >= maxdeslen
                        linedes = linedes & " "
                    Loop
                    txt = txt & linedes & ": "
                    k = CLng(Val(Mid(SznList(i), 2 * j, 1)))
                    Line = ZusName(j, k)
                    If VB.Len(Line) > Lzus Then Line = VB.Left(Line, Lzus)
                    Do Until VB.Len(Line) >= Lzus
                        Line = Line & " "
                    Loop
                    txt = txt & Line & " "

                    txt = txt & vbCrLf
                Next j
                txt = txt & StrFormat & vbCrLf
                txt = txt & vbCrLf
                Print(CInt(a), txt)
                txt = ""

            Next i
        End If
        ' The file number from FreeFile is released here after all sections are written.
        FileClose(CInt(a))
    End Sub
End Module
