''' <summary>
''' Shows the two-step impact paths that frmEdit lists for a double-clicked cell. It only shows
''' them; nothing is written back.
''' </summary>
Friend Class frmPathways

    Sub New()
        InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    Private Sub frmPathways_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = X_Pathway
        txtTexte.Font = New Font("Arial", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Sub

    Private Sub frmPathways_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        txtTexte.Width = Me.Width - 37
        txtTexte.Height = Me.Height - 65
    End Sub

End Class
