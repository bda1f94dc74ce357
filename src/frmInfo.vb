' Lays out an about window by sizing the form to the wider of lblInfo2 and lblInfo3, centring and
' stacking all three labels, and placing the form by frmMain's size.
Option Strict Off

Friend Class frmInfo
	Private Sub frmInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = X_Info  ' X_Info = & Über ScenarioWizard
        lblInfo1.Text = X_Info_lblInfo1 ' Version 3.0
        lblInfo2.Text = X_Info_lblInfo2 ' Programm zur Datenerhebung bei Szenario-Layouts
        lblInfo3.Text = X_Info_lblInfo3
        Me.Width = System.Math.Max(lblInfo2.Width, lblInfo3.Width) + 20
		' Centring on the new width: if the labels are 300 and 250 wide, the form is 320 and a
		' 300-wide label gets Left (320-300)/2+15 = 25.
		lblInfo1.Left = ((Me.Width - lblInfo1.Width) / 2) + 15
		lblInfo2.Left = ((Me.Width - lblInfo2.Width) / 2) + 15
		lblInfo3.Left = ((Me.Width - lblInfo3.Width) / 2) + 15
		Me.Height = lblInfo1.Height + lblInfo2.Height + lblInfo3.Height + 50
		lblInfo1.Top = 20
		lblInfo2.Top = lblInfo1.Height + 40
		lblInfo3.Top = lblInfo1.Height + lblInfo2.Height + 50

        Me.Left = (frmMain.Width - Me.Width) / 2 - 50
        Me.Top = (frmMain.Height - Me.Height) / 2 - 50
	End Sub
End Class
