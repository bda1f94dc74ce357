''' <summary>
''' Tool window that puts the full scenario list back from the *0 copies before each selection
''' change and on close, so every selection starts from all SznZahl0 scenarios.
''' </summary>
Public Class frmConSelMan

#Region "Form Functions"

    Private Sub frmConSelMan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SelectManag = False
        SznZahl = SznZahl0
        ' ReDim without Preserve clears the arrays; the loop below refills slots 1 to SznZahl0,
        ' and slot 0 stays empty.
        ReDim SznList(SznZahl), gList(SznZahl), KO(SznZahl), NIK(SznZahl), W(SznZahl), SznTitel(SznZahl)

        For I = 1 To SznZahl
            SznList(I) = SznList0(I)
            gList(I) = gList0(I)
            KO(I) = KO0(I)
            NIK(I) = NIK0(I)
            W(I) = W0(I)
            SznTitel(I) = SznTitel0(I)
        Next I

        ' Refilter only after the full list is back, so the filter sees all scenarios.
        If frmZusbest.Visible And FilterContext = 2 Then ExecFilter()
        Protokoll_Fenster()
        ' Undoes the disabling done in Load.
        frmMain.mnuCiStatAtt.Enabled = True
        frmMain.ToolStripButton6.Enabled = True
    End Sub

#End Region

#Region "Form Management"

    Private Sub frmConSelMan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = frmMain.mnuConSelMan.Text

        optSelMan.Text = X_frmConSelMan_On
        optDiversity.Text = X_frmConSelMan_Div
        optNumber.Text = X_frmConSelMan_Num
        lblNumber.Text = X_frmConSelMan_NumTxt
        lblDiversity.Text = X_frmConSelMan_DivTxt
        ' Right-aligns this form with frmMain at a 30 px margin, e.g. width 1200 and 400 give Left
        ' 770.
        Me.Left = frmMain.Width - Me.Width - 30
        Me.Top = 100

        ' Moves the output window left of this form. Max keeps it 20 px from the edge: Left 770
        ' and width 900 give -130, so 20 is used.
        Dim linksfrei As Integer = Me.Left - frmSAusgabe.Width
        If linksfrei < frmSAusgabe.Left Then
            frmSAusgabe.Left = Math.Max(20, Me.Left - frmSAusgabe.Width)
        End If ' sonst überlappen die Ausgabefenster das Menü

        SelectManag = False 'Kennzeichen, ob Auswahlmanager aktiv (voreingestellt nein)
        optSelMan.Checked = True
        optNumber.Checked = False
        optDiversity.Checked = False
        frmMain.mnuCiStatAtt.Enabled = False
        frmMain.ToolStripButton6.Enabled = False
    End Sub

#End Region

#Region "Format"

    Private Sub txtDiversity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiversity.KeyDown
        If e.KeyCode = 13 Then            ' 13 = Return-Taste
            ' Keeps Return from reaching the text box.
            e.SuppressKeyPress = True
            SelectionManager()
        End If
    End Sub

    Private Sub txtDiversity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiversity.TextChanged
        ' Val reads only the leading number and takes a period as decimal point, so "0,5" gives 0
        ' and empty or non-numeric text gives 0.
        SelManDiv = Val(txtDiversity.Text)
    End Sub

    Private Sub txtNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.KeyDown
        If e.KeyCode = 13 Then            ' 13 = Return-Taste
            e.SuppressKeyPress = True
            SelectionManager()
        End If
    End Sub

    Private Sub txtNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged
        SelManNum = Val(txtNumber.Text)
    End Sub 'Eingabe der Zahl der zu selektierenden Szenarien für den Selection Manager

#End Region

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

#Region "Options"

    Private Sub optNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNumber.Click
        If frmTableau.Visible = True Then frmTableau.Close()
        If frmGrafik.Visible = True Then frmGrafik.Close()
        ' wird Variablen neu zuweisen, Aufruf: frmTableau.Load
        ' beim Verlassen von frmTableau wird frmMain.Show aufgerufen

        'Szenarien neu laden
        SznZahl = SznZahl0
        ' No ReDim here, so the arrays must still hold at least SznZahl0 + 1 slots.
        For I = 1 To SznZahl
            SznList(I) = SznList0(I)
            gList(I) = gList0(I)
            KO(I) = KO0(I)
            NIK(I) = NIK0(I)
            W(I) = W0(I)
            SznTitel(I) = SznTitel0(I)
        Next I ' gesamte Szenarienliste wieder einsetzen

        optSelManNum = True
        optSelManDiv = False

        SelectManag = True 'Kennzeichen, ob Auswahlmanager aktiv (voreingestellt nein)
        SelManNum = Val(txtNumber.Text)
        SelectionManager()
    End Sub

    Private Sub optDiversity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDiversity.Click
        If frmTableau.Visible = True Then frmTableau.Close()
        If frmGrafik.Visible = True Then frmGrafik.Close()

        'Szenarien neu laden
        SznZahl = SznZahl0
        For I = 1 To SznZahl
            SznList(I) = SznList0(I)
            gList(I) = gList0(I)
            KO(I) = KO0(I)
            NIK(I) = NIK0(I)
            W(I) = W0(I)
            SznTitel(I) = SznTitel0(I)
        Next I ' gesamte Szenarienliste wieder einsetzen

        optSelManNum = False
        optSelManDiv = True

        SelectManag = True 'Kennzeichen, ob Auswahlmanager aktiv (voreingestellt nein)
        SelManDiv = Val(txtDiversity.Text)
        SelectionManager()
    End Sub ' SznZahl, IT, W, gList müssen wieder vollständig zugewiesen werden

    Private Sub optSelMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelMan.Click
        If frmTableau.Visible Then ' Selection Manager deaktivieren, Tableau schliessen, falls offen
            frmTableau.Close()
        End If
        optSelManNum = False
        optSelManDiv = False
        SelectManag = False 'Kennzeichen, ob Auswahlmanager aktiv (voreingestellt nein)

        'Szenarienliste neu laden
        SznZahl = SznZahl0
        For I = 1 To SznZahl
            SznList(I) = SznList0(I)
            gList(I) = gList0(I)
            KO(I) = KO0(I)
            NIK(I) = NIK0(I)
            W(I) = W0(I)
            SznTitel(I) = SznTitel0(I)
        Next I ' gesamte Szenarienliste wieder einsetzen
        If frmZusbest.Visible And FilterContext = 2 Then ExecFilter()
        Protokoll_Fenster()
    End Sub ' SznZahl, IT, W, gList müssen wieder vollständig zugewiesen werden

#End Region

End Class
