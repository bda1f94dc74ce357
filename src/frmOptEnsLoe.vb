''' <summary>
''' Asks for Nmin, the number of ensemble members a scenario must be consistent for, then lists
''' the ensemble solutions.
''' </summary>
Friend Class frmOptEnsLoe
    Inherits System.Windows.Forms.Form

    Private Sub frmOptEnsLoe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = X_frmOptEnsLoe
        lbl1.Text = X_frmOptEnsLoe_lbl1
        lbl2.Text = X_frmOptEnsLoe_lbl2
        cmdOK.Text = X_frmOptEnsLoe_cmdOK
        ' Nmin lies between 1 and EnsZahl; an earlier value outside that range starts at EnsZahl.
        If Nmin >= 1 And Nmin <= EnsZahl Then
            txtNmin.Text = CStr(Nmin)
        Else
            txtNmin.Text = CStr(EnsZahl)
        End If

        ' One row that reads as a sentence, OK centred below it.
        txtNmin.Left = lbl1.Left + lbl1.Width + 10
        lbl2.Left = txtNmin.Left + txtNmin.Width + 10
        Me.Width = lbl2.Left + lbl2.Width + 40
        Me.Height = 160
        cmdOK.Left = (Me.ClientSize.Width - cmdOK.Width) / 2
        Me.Top = (frmMain.Height - Me.Height) / 3
        Me.Left = (frmMain.Width - Me.Width) / 2
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Nmin = CInt(Val(txtNmin.Text))
        Me.Close()
        Call EnsembleLoesung()
    End Sub
End Class
