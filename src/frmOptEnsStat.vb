''' <summary>
''' Option dialog that sets its size, position and localized captions on load, then copies the
''' checked state of optGraf, optAbs and optGew into the shared flags GrafFlag, AbsFlag and GewFlag
''' on OK, closes itself and calls Statistik.
''' </summary>
Friend Class frmOptEnsStat
	Inherits System.Windows.Forms.Form
	
	
	Private Sub Frame1_DragDrop(ByRef Source As System.Windows.Forms.Control, ByRef X As Single, ByRef Y As Single)
	End Sub
	
	Private Sub frmOptEnsStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Width = 630
        Me.Height = 230

        ' Offsets come only from frmMain's width and height, not its position, so the dialog is
        ' centred horizontally and a third of the way down.
        Me.Top = (frmMain.Height - Me.Height) / 3
        Me.Left = (frmMain.Width - Me.Width) / 2

        Me.Text = X_frmOptEnsStat
        optGew.Text = X_frmOptEnsStat_optGew
        optUng.Text = X_frmOptEnsStat_optUng
        optAbs.Text = X_frmOptEnsStat_optAbs
        optRel.Text = X_frmOptEnsStat_optRel
        optText.Text = X_frmOptEnsStat_optText
        optGraf.Text = X_frmOptEnsStat_optGraf

        ' When OptWeight is 1 and EnsZahl is 0, optUng is forced on and optGew cannot be chosen.
        If OptWeight = 1 And EnsZahl = 0 Then
            optUng.Checked = True
            optGew.Enabled = False
        End If

    End Sub


   
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        GrafFlag = optGraf.Checked
        AbsFlag = optAbs.Checked
        GewFlag = optGew.Checked
        Me.Close()
        Call Statistik()
    End Sub
End Class
