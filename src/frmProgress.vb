' Progress child window of frmMain; loading clears the shared BreakFlag and either stop handler
' sets it.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmProgress
	Inherits System.Windows.Forms.Form
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
		Me.MdiParent = frmMain
		frmMain.Show()
	End Sub
	
    Private Sub cmdBreak_Click()
        BreakFlag = True
    End Sub
    Private Sub frmProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = X_frmProgress
        ' Reset on each load so an earlier break request does not carry over.
        BreakFlag = False
    End Sub

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BreakFlag = True
    End Sub

End Class
