' Refills the splash labels from the X_Start_ texts on each activation and, once the form is
' shown, centers the logo and its label as one unit.
Option Strict Off
Option Explicit On
Friend Class frmStart
#Region "frmStart"

    Private Sub frmStart_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        With Me
            .lblFentezo.Text = X_Start_lblFentezo
            .lblMeldetix.Text = X_Start_lblEnsys
            .lblProgramm.Text = X_Start_lblProgramm
        End With
    End Sub

    Private Sub frmStart_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        With Me
            ' For a 400-wide form, a 100-wide logo and a 200-wide label, the logo goes to 50 and
            ' the label to 150.
            .PicLogo.Left = ((Me.Width - .PicLogo.Width) - .lblFentezo.Width) / 2
            .lblFentezo.Left = .PicLogo.Left + .PicLogo.Width
        End With
    End Sub

#End Region
End Class
