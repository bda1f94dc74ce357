''' <summary>
''' Shows the comment on a descriptor pair for the presenter's scenario view. The presenter sets
''' the title and the text after Show; nothing is written back into Texte.
''' </summary>
Public Class frmPresCom

    Sub New()
        InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    Private Sub frmPresCom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtComment.Font = New Font("Arial", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' About a third of the main window, at its right edge, clear of the scenario.
        Me.Width = frmMain.Width \ 3
        Me.Height = frmMain.Height \ 3
        Me.Left = frmMain.Width - Me.Width - 30
        Me.Top = 20
    End Sub

End Class
