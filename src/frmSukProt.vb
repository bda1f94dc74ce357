''' <summary>
''' Shows the succession protocol SukProt of frmSchritt. While it is open, SukProtFlag is set, so
''' GenSchritt and GenSchrittTest write every step into it.
''' </summary>
Friend Class frmSukProt

    Sub New()
        InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    Private Sub frmSukProt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = X_frmSukProt_Titel
        ' A fixed-width font keeps the columns of the protocol lines aligned.
        txtSukProt.Font = New Font("Courier New", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' Narrow and tall at the right edge of the main window, beside frmSchritt.
        Me.Height = frmMain.ClientRectangle.Height - 150
        Me.Left = frmMain.Width - Me.Width - 30
        Me.Top = 20
        txtSukProt.Text = SukProt
        SukProtFlag = True
    End Sub

    Private Sub frmSukProt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SukProtFlag = False
    End Sub

    Private Sub frmSukProt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        txtSukProt.Width = Me.Width - 37
        txtSukProt.Height = Me.Height - 65
    End Sub

End Class
