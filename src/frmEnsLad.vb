' A dialog that builds a list of files and loads them together as an ensemble. The drive,
' directory and file lists feed the 1-based arrays EnsName and EnsPath, counted by EnsZahl0 and
' echoed in txtList. OK loads each file with ScwLaden and checks that its DesZahl and ZusZahl
' match the first file. It copies each file's CIM and Texte into slot Ens of CIE and EnsText, then
' clears the working CIM and Texte. FormClosed reads EnsZahl to decide whether the ensemble menus
' stay enabled.
Option Strict Off
Option Explicit On
Friend Class frmEnsLad
	Inherits System.Windows.Forms.Form
	Private Sub cboList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboList.SelectedIndexChanged
		' Index 0 is EnsFilter1 and index 1 is EnsFilter2, in the order Load adds them.
		If cboList.SelectedIndex = 0 Then
            filList.Pattern = "*.scw"
        End If
        If cboList.SelectedIndex = 1 Then
            filList.Pattern = "*.*"
        End If
    End Sub

    Private Sub cmdAlle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlle.Click
        Dim i As Integer
        ' Replaces the whole list rather than appending; list item i-1 goes to array slot i.
        EnsZahl0 = filList.Items.Count
        For i = 1 To EnsZahl0
            EnsName(i) = filList.Items(i - 1)
            EnsPath(i) = dirList.Path
        Next i
        txtList.Text = ""
        For i = 1 To EnsZahl0
            txtList.Text = txtList.Text + EnsName(i) + (Chr(13) + Chr(10))
        Next i
    End Sub

    Private Sub cmdBreak_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBreak.Click
        ' EnsZahl is 0 while this form is open, so closing runs the FormClosed branch that
        ' disables the ensemble menus.
        Me.Close()
        ResetScW()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim Dd, DesZweit, Zz1, Zz2, Ens, DesVorher As Integer
        ' Holds the first file's ZusZahl per descriptor at indices 1 to DesZahl, so DesZahl must
        ' stay below 200.
        Dim ZSVorher(199) As Integer
        EnsZahl = EnsZahl0
        If EnsZahl > 0 Then
            frmMain.mnuDzlSpeichern.Enabled = False
            frmMain.mnuProjectInfo.Enabled = False
            frmMain.mnuExport.Enabled = False
            frmMain.mnuDzlBearbeiten.Enabled = False
            frmMain.mnuCiBearbeiten.Enabled = False
            frmMain.mnuCiStandard.Enabled = False
            frmMain.mnuZufall.Enabled = False
            frmMain.mnuCiStatAtt.Enabled = True
            frmMain.mnuSystemGrid.Enabled = False
            frmMain.mnuProfilAnaP.Enabled = False
            frmMain.mnuCiEinzel.Enabled = False
            frmMain.mnuKonsStat.Enabled = False
            frmMain.mnuEinflAna.Enabled = False
            frmMain.mnuPresentation.Enabled = False
            frmMain.mnuDesTyp.Enabled = False
            ' The first file alone sets DesZahl, ZusZahl and CIMFlag, which size CIE and EnsText.
            ScwLaden(EnsPath(1) & "\" & EnsName(1))
            If CIMFlag Then
                ' ReDim gives upper bounds, so index 0 exists but the copies use 1-based ensemble
                ' and state indices.
                ReDim CIE(EnsZahl, DesZahl, ZusZahlM, DesZahl, ZusZahlM)
                ReDim EnsText(EnsZahl, DesZahl, DesZahl)
                DesVorher = DesZahl
                For Dd = 1 To DesZahl
                    ZSVorher(Dd) = ZusZahl(Dd)
                Next Dd
                ' File 1 is loaded again here; each ScwLaden call overwrites CIM, Texte and
                ' CIMDateiName.
                For Ens = 1 To EnsZahl
                    ScwLaden(EnsPath(Ens) & "\" & EnsName(Ens))
                    EnsName(Ens) = CIMDateiName
                    ' With a first file of DesZahl 5 and ZusZahl(3) = 4, a later file with
                    ' ZusZahl(3) = 3 jumps to Format_falsch. Slots for earlier files stay filled
                    ' in CIE.
                    If DesZahl <> DesVorher Then GoTo Format_falsch
                    For Dd = 1 To DesZahl
                        If ZusZahl(Dd) <> ZSVorher(Dd) Then GoTo Format_falsch
                    Next Dd
                    If Not CIMFlag Then GoTo Format_falsch
                    For Dd = 1 To DesZahl
                        For Zz1 = 1 To ZusZahl(Dd)
                            For DesZweit = 1 To DesZahl
                                For Zz2 = 1 To ZusZahl(DesZweit)
                                    CIE(Ens, Dd, Zz1, DesZweit, Zz2) = CIM(Dd, Zz1, DesZweit, Zz2)
                                Next Zz2
                            Next DesZweit
                        Next Zz1
                    Next Dd
                    ' Unlike the CIM copy, this starts at 0, so row and column 0 of Texte are kept
                    ' too.
                    For Dd = 0 To DesZahl
                        For DesZweit = 0 To DesZahl
                            EnsText(Ens, Dd, DesZweit) = Texte(Dd, DesZweit)
                        Next DesZweit
                    Next Dd
                Next Ens
                ' Clearing uses the last file's sizes, which the checks above force to equal the
                ' first file's.
                For Dd = 1 To DesZahl
                    For Zz1 = 1 To ZusZahl(Dd)
                        For DesZweit = 1 To DesZahl
                            For Zz2 = 1 To ZusZahl(DesZweit)
                                CIM(Dd, Zz1, DesZweit, Zz2) = 0
                            Next Zz2
                        Next DesZweit
                    Next Zz1
                Next Dd
                ' Starts at 1, so row and column 0 of Texte keep the last file's text.
                For Dd = 1 To DesZahl
                    For DesZweit = 1 To DesZahl
                        Texte(Dd, DesZweit) = ""
                    Next DesZweit
                Next Dd
                ' The working matrix is now empty, so single-matrix state is reset and the
                ' ensemble menus are enabled.
                CIMFlag = False
                EssayFlag = False
                frmMain.mnuKommentareZeigen.Enabled = False
                CIMDateiName = "Neu"
                frmMain.mnuFaktor.Enabled = True
                frmMain.mnuTransponieren.Enabled = True
                frmMain.mnuCiEnsMit.Enabled = True
                frmMain.mnuCIEnsDis.Enabled = True
                frmMain.mnuZusBest.Enabled = True
                frmMain.mnuBooksWorkbookColumns.Enabled = True
                frmMain.mnuBooksWorkbookRows.Enabled = True
            Else
                ' A first file without CIM data is reported the same way as a size mismatch.
                GoTo Format_falsch
            End If
        End If

        ' Stored so the next Load opens the same directory. Reached on success and also when the
        ' list is empty.
        EnsFilePath = dirList.Path
        Me.Close()
        Exit Sub
' The form stays open, so the list can be edited and OK pressed again.
Format_falsch:
        EnsZahl = 0
        CIMFlag = False
        MsgBox(Ladefehler)
    End Sub

    Private Sub cmdWeg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWeg.Click
        Dim i, z As Integer, w As Boolean
        ' Removes the entry matching filList's selected file. If a name appears twice, z ends on
        ' the last match.
        If EnsZahl0 = 0 Then Exit Sub
        w = False
        For i = 1 To EnsZahl0
            If EnsName(i) = filList.FileName Then
                w = True
                z = i
            End If
        Next i
        If w Then
            ' Blanking slot EnsZahl0+1 lets the shift pull an empty entry into the old last slot.
            ' For A,B,C with B removed: z=2, slots become A,C,"" and the count is 2.
            EnsName(EnsZahl0 + 1) = ""
            EnsPath(EnsZahl0 + 1) = ""
            For i = z To EnsZahl0
                EnsName(i) = EnsName(i + 1)
                EnsPath(i) = EnsPath(i + 1)
            Next i
            EnsZahl0 = EnsZahl0 - 1
        End If
        txtList.Text = ""
        If EnsZahl0 > 0 Then
            For i = 1 To EnsZahl0
                txtList.Text = txtList.Text + EnsName(i) + (Chr(13) + Chr(10))
            Next i
        End If
    End Sub

    Private Sub cmdZu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZu.Click
        Dim i As Integer
        ' Appends without checking for duplicates, so the same file can enter the ensemble twice.
        EnsZahl0 = EnsZahl0 + 1
        EnsName(EnsZahl0) = filList.FileName
        EnsPath(EnsZahl0) = dirList.Path
        txtList.Text = ""
        For i = 1 To EnsZahl0
            txtList.Text = txtList.Text + EnsName(i) + (Chr(13) + Chr(10))
        Next i
    End Sub

    Private Sub dirList_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dirList.Change
        ' Drive, then directory, then file list: each change cascades to the next control.
        filList.Path = dirList.Path
    End Sub

    Private Sub drvList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles drvList.SelectedIndexChanged
        dirList.Path = drvList.Drive
    End Sub

    Private Sub filList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles filList.DoubleClick
        ' A double-click adds the file exactly as the add button does.
        cmdZu_Click(eventSender, eventArgs)
    End Sub

    Private Sub frmEnsLad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        With Me
            .Width = 834
            .Height = 349
            ' Centres horizontally on frmMain, shifted 10 to the left.
            .Left = (frmMain.Width - Me.Width) / 2 - 10
            .Top = 100
            .Text = X_EnsLad
            .lbl1.Text = X_EnsLad_lbl1
            .lbl2.Text = X_EnsLad_lbl2
            .lbl3.Text = X_EnsLad_lbl3
            .cmdAlle.Text = X_EnsLad_cmdAlle
            .cmdBreak.Text = X_EnsLad_cmdBreak
            .cmdOK.Text = X_EnsLad_cmdOK
            .cmdWeg.Text = X_EnsLad_cmdWeg
            .cmdZu.Text = X_EnsLad_cmdZu
            .dirList.Path = EnsFilePath
        End With
        cboList.Items.Add(EnsFilter1)
        cboList.Items.Add(EnsFilter2)
        ' Setting index 0 fires SelectedIndexChanged, so the file list starts filtered to *.scw.
        cboList.SelectedIndex = 0
        ' Both counts reset each time the dialog opens, discarding any earlier list.
        EnsZahl = 0
        EnsZahl0 = 0
    End Sub

    Private Sub frmEnsLad_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' EnsZahl is 0 after cancel, an empty list or a failed load, so no ensemble is active.
        If EnsZahl = 0 Then
            frmMain.mnuCiEnsMit.Enabled = False
            frmMain.mnuCIEnsDis.Enabled = False
            frmMain.mnuZusBest.Enabled = False
            frmMain.mnuDzlBearbeiten.Enabled = True
        End If
    End Sub
End Class
