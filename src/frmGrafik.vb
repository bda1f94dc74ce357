' Shows a chart window that minimizes the frmSAusgabe and frmEdit windows while it is open and
' restores them to normal when it closes. Every repaint draws again according to the shared
' GraphType value.
Option Strict Off

Friend Class frmGrafik
    Private Sub frmGrafik_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmSAusgabe.WindowState = System.Windows.Forms.FormWindowState.Normal
        frmEdit.WindowState = System.Windows.Forms.FormWindowState.Normal
        ' Focus is only requested when frmEdit is visible, so a hidden editor is not brought
        ' forward.
        If frmEdit.Visible = True Then frmEdit.Focus()
    End Sub
    Private Sub frmGrafik_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = X_frmGrafik '  Attribut-Häufigkeiten
        frmSAusgabe.WindowState = System.Windows.Forms.FormWindowState.Minimized
        frmEdit.WindowState = System.Windows.Forms.FormWindowState.Minimized
    End Sub
    Private Sub frmGrafik_MouseDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
    End Sub
    Private Sub frmGrafik_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Paint runs on every redraw, so the chart is drawn again each time. GraphType 1 calls
        ' GrafikTool, 2 calls SystemGrid, and any other value leaves the form undrawn.
        Select Case GraphType
            Case 1 : GrafikTool()
            Case 2 : SystemGrid()
        End Select
    End Sub
End Class
