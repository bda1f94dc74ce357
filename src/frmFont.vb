' Dialog that lets the user choose an output font size, an output mode, a sort order, number or
' point display and some export flags, all kept in shared module-level variables. On load it fills
' its controls from those variables and forces number display when any CIM entry exceeds 3 in
' absolute value. On OK it writes the controls back and closes itself. Then, if the output window
' is visible, it re-sorts the scenario arrays and redraws that window. If the presenter window is
' visible, it applies the new size to the presenter's controls.
Option Strict Off
Option Explicit On
Friend Class frmFont
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    MyBase.New()
    InitializeComponent()
    ' The dialog becomes an MDI child of frmMain, and frmMain is shown so the child has a visible
    ' container.
    Me.MdiParent = frmMain
    frmMain.Show()
  End Sub

  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    ' Combo index i stands for point size i+5, matching the list filled on load; for example,
    ' index 5 gives 10 pt.
    SGrad = cboFont.SelectedIndex + 5
    OptAus1 = opt1.Checked
    OptAus4 = opt4.Checked
    OptAus2 = opt2.Checked
    OptAus3 = opt3.Checked
    ' The output window's cmdLT button is disabled exactly when the third output option is chosen.
    If OptAus3 Then
      frmsAusgabe.cmdLT.Enabled = False
    Else
      frmsAusgabe.cmdLT.Enabled = True
    End If
    OptSort1 = optKeine.Checked
    OptSort2 = optCode.Checked
    OptSort3 = optGewicht.Checked
    OptSort4 = optK.Checked
    OptSort5 = optWT.Checked
    OptSort6 = optID.Checked
    NumberFlag = optNumber.Checked
    If chkDatei.Checked Then
      ProtFlag = True
    Else
      ProtFlag = False
    End If
    If chkLeerspalten.Checked Then OptLeerspalte = True Else OptLeerspalte = False
    If chkLeersektor.Checked Then OptLeersektor = True Else OptLeersektor = False
    If chkExpBalRow.Checked Then OptExpBalRow = True Else OptExpBalRow = False
    ' The rest of the handler reads only the shared variables and no controls of this dialog, so
    ' closing it first does not change what follows.
    Me.Close()
    Dim IFlag As Boolean
    Dim I, Z As Integer
    If frmsAusgabe.Visible Then
      Dim WFlag As Boolean
      Dim L As Integer
      Dim S As String
      ' Sorting runs only when a sort option other than the first is chosen and there are at least
      ' two scenarios.
      If Not OptSort1 And SznZahl > 1 Then
        Do
          IFlag = True
          For I = 1 To SznZahl - 1
            WFlag = False
            If OptSort2 And SznList(I) > SznList(I + 1) Then WFlag = True
            If OptSort3 And gList(I) < gList(I + 1) Then WFlag = True
            If OptSort4 And KO(I) < KO(I + 1) Then WFlag = True
            If OptSort5 And W(I) < W(I + 1) Then WFlag = True
            If OptSort6 And NIK(I) > NIK(I + 1) Then WFlag = True
            If WFlag Then
              S = SznList(I)
              SznList(I) = SznList(I + 1)
              SznList(I + 1) = S
              L = CInt(gList(I))
              gList(I) = gList(I + 1)
              gList(I + 1) = L
              Z = W(I)
              W(I) = W(I + 1)
              W(I + 1) = Z
              Z = KO(I)
              KO(I) = KO(I + 1)
              KO(I + 1) = Z
              Z = NIK(I)
              NIK(I) = NIK(I + 1)
              NIK(I + 1) = Z
              S = SznTitel(I)
              SznTitel(I) = SznTitel(I + 1)
              SznTitel(I + 1) = S
              IFlag = False
            End If
          Next
        Loop While IFlag = False
        ' The sorted order is copied into the arrays ending in 0 for indices 1 to SznZahl; this
        ' only happens when a sort was done.
        SznZahl0 = SznZahl
        For I = 1 To SznZahl
          SznList0(I) = SznList(I)
          gList0(I) = gList(I)
          KO0(I) = KO(I)
          NIK0(I) = NIK(I)
          W0(I) = W(I)
          SznTitel0(I) = SznTitel(I)
        Next
      End If
      ' The output text uses Courier New at the chosen size, and Protokoll_Fenster is then called
      ' to rebuild the output window.
      frmsAusgabe.txtAusgabe.Font = New System.Drawing.Font("Courier New", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Protokoll_Fenster()
    End If
    If frmPresenter.Visible Then
      For I = 1 To DesZahl
        frmPresenter.lblDes(I).Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        frmPresenter.lblControl(I).Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Next I
      ' lblVar labels are updated for at least nine entries; for example, DesZahl 4 still updates
      ' lblVar(1) to lblVar(9).
      Z = DesZahl
      If Z < 9 Then Z = 9
      For I = 1 To Z
        frmPresenter.lblVar(I).Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Next I
      For I = 1 To SznZahl
        frmPresenter.cmdScen(I).Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Next I
      frmPresenter.txtAbout.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.txtExplan.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.lblTitel.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.lblSave.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.lblCheck.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.lblScalePlus.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.lblScaleMinus.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      frmPresenter.lblBalance.Font = New System.Drawing.Font("Arial", SGrad, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      ' After the font change, lblSave takes lblCheck's size and sits 10 pixels to its right, and
      ' lblScaleMinus takes lblScalePlus's size.
      frmPresenter.lblSave.Height = frmPresenter.lblCheck.Height
      frmPresenter.lblSave.Width = frmPresenter.lblCheck.Width
      frmPresenter.lblSave.Left = frmPresenter.lblCheck.Left + frmPresenter.lblCheck.Width + 10
      frmPresenter.lblScaleMinus.Height = frmPresenter.lblScalePlus.Height
      frmPresenter.lblScaleMinus.Width = frmPresenter.lblScalePlus.Width
    End If
  End Sub

  Private Sub frmFont_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim I, IA, IE, IZ As Integer
    ' The width reaches grpDisplay's right edge plus a margin equal to frmForm's left offset, and
    ' the height is the OK button's top plus 2.7 button heights.
    Width = grpDisplay.Left + grpDisplay.Width + frmForm.Left
    Height = CInt(cmdOK.Top + 2.7 * cmdOK.Height)
    ' All captions come from shared X_ string variables rather than fixed text.
    Text = X_frmFont
    lblFont.Text = X_frmFont_lblFont
    frmForm.Text = X_frmFont_frmForm
    opt1.Text = X_frmFont_opt1
    opt4.Text = X_frmFont_opt4
    opt2.Text = X_frmFont_opt2
    opt3.Text = X_frmFont_opt3
    frmSort.Text = X_frmFont_frmSort
    optKeine.Text = X_frmFont_optKeine
    optCode.Text = X_frmFont_optCode
    optGewicht.Text = X_frmFont_optGewicht
    optK.Text = X_frmFont_optK
    optID.Text = X_frmFont_optID
    optWT.Text = X_frmFont_optWT
    chkDatei.Text = X_frmFont_Datei
    chkLeerspalten.Text = X_Leerspalte
    chkLeersektor.Text = X_Leersektor
    chkExpBalRow.Text = X_ExpBalRow
    grpDisplay.Text = X_frmFont_Display
    grpCIFormat.Text = X_frmFont_CIFormat
    optNumber.Text = X_frmFont_Number
    optPoints.Text = X_frmFont_Points
    ' The combo holds sizes 5 to 20 (16 entries), and the entry equal to SGrad is selected. If
    ' SGrad lies outside that range, nothing is selected and SelectedIndex stays -1, which OK
    ' would turn into size 4.
    For I = 0 To 15
      cboFont.Items.Add(Str(I + 5))
      If I + 5 = SGrad Then cboFont.SelectedIndex = I
    Next I
    opt1.Checked = OptAus1
    opt4.Checked = OptAus4
    opt2.Checked = OptAus2
    opt3.Checked = OptAus3
    optKeine.Checked = OptSort1
    optCode.Checked = OptSort2
    optGewicht.Checked = OptSort3
    optK.Checked = OptSort4
    optWT.Checked = OptSort5
    optID.Checked = OptSort6
    ' Prüfen, ob Zahlen oder Punkte anzuzeigen sind (absolute Werte größer als 3 erzwingen Zahlen):
    For IA = 1 To DesZahl
      For IE = 1 To ZusZahl(IA)
        For I = 1 To DesZahl
          For IZ = 1 To ZusZahl(I)
            ' Every pair of entries over DesZahl and ZusZahl is checked; a single value such as -4
            ' forces numbers and locks the points option. NumberFlag is only ever set here, never
            ' cleared.
            If Math.Abs(CIM(IA, IE, I, IZ)) > 3 Then NumberFlag = True : optPoints.Enabled = False ' Punkte-Option deaktivieren
          Next
        Next
      Next
    Next
    ' Aktuelles Ausgabeformat:
    optNumber.Checked = NumberFlag
    ' The two display options always show opposite states, taken from NumberFlag.
    optPoints.Checked = Not NumberFlag
    If ProtFlag Then
      chkDatei.Checked = True
    Else
      chkDatei.Checked = False
    End If
    ' Leerspalte:
    If OptLeerspalte Then
      chkLeerspalten.Checked = True
    Else
      chkLeerspalten.Checked = False
    End If
    ' Leersektor:
    If OptLeersektor Then
      chkLeersektor.Checked = True
    Else
      chkLeersektor.Checked = False
    End If
    If OptExpBalRow = True Then chkExpBalRow.Checked = True Else chkExpBalRow.Checked = False
    ' The dialog is centred horizontally in frmMain and placed 50 pixels above the vertical
    ' centre.
    Top = CInt((frmMain.Height - Height) / 2 - 50)
    Left = CInt((frmMain.Width - Width) / 2)
    ' Falls OptWeight gleich 1 ist, wird die Gewichts-Option deaktiviert:
    If OptWeight = 1 Then optGewicht.Enabled = False
  End Sub
End Class
