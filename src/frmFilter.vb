''' <summary>
''' Sets the shared threshold WTmin from the text box, closes the dialog and then runs Exec_Filter;
''' the load handler sizes the form, places it relative to frmMain and sets its captions.
''' </summary>
Friend Class frmFilter
	Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Non-numeric text gives 0.
        WTmin = CInt(Val(txtFilter.Text))

        Close()
        Exec_Filter()
    End Sub

    Private Sub frmFilter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Width = 280
        Height = 185
        Top = CInt((frmMain.Height - Me.Height) / 3)
        Left = CInt((frmMain.Width - Me.Width) / 2)

        Text = X_Filter_frm
        lblFilter.Text = X_Filter_lbl
    End Sub
End Class
