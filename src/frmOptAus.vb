' Shows an options dialog that reads shared global settings into its controls when it opens and
' writes them back when OK is pressed. The Load handler sets every caption from global text
' values. It then checks the controls that match OptWeight, Diag, CycleFlag, KonFlag, Imax,
' OptSuk, Solver and N_MonteCarlo. cmdOK_Click reverses that mapping and clears the diagonal
' blocks of CIM when the diagonal box is unchecked.
Option Strict Off
Option Explicit On
Friend Class frmOptAus
	Inherits System.Windows.Forms.Form
	Private Sub Option1_Click()
	End Sub
    Private Sub frmOptAus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The width reaches frmSuk's right edge, with frmKons.Left added again as a matching right
        ' margin.
        Me.Width = CInt(frmSuk.Left + (frmSuk.Width) + (frmKons.Left))
        ' Leaves 1.7 button heights of space below the OK button.
        Me.Height = CInt(cmdOK.Top + 2.7 * cmdOK.Height)
        Me.Text = X_frmOptAus
        lblDiagonale.Text = X_frmOptAus_lblDiagonale
        chkZyklen.Text = X_frmOptAus_Zyklen
        frmKons.Text = X_frmOptAus_frmKons
        frmSuk.Text = X_frmOptAus_Suk

        frmLoesung.Text = X_frmOptAus_frmLoes

        grpWeights.Text = X_frmOptAus_Gewicht
        optWeight1.Text = X_frmOptAus_Gewicht_a
        optWeight2.Text = X_frmOptAus_Gewicht_b
        optWeight3.Text = X_frmOptAus_Gewicht_c

        grpDiagonal.Text = X_frmOptAus_lblDiagonale

        opt1.Text = X_frmOptAus_opt1
        opt2.Text = X_frmOptAus_opt2
        opt3.Text = X_frmOptAus_opt3
        opt4.Text = X_frmOptAus_opt4
        opt5.Text = X_frmOptAus_opt5

        optSuk1.Text = X_frmOptAus_Suk1
        optSuk2.Text = X_frmOptAus_Suk2
        optSuk3.Text = X_frmOptAus_Suk3
        optSuk4.Text = X_frmOptAus_Suk4
        optSuk5.Text = X_frmOptAus_Suk5

        ' An OptWeight outside 1 to 3 leaves no weight option checked.
        Select Case OptWeight
            Case 1 : optWeight1.Checked = True
            Case 2 : optWeight2.Checked = True
            Case 3 : optWeight3.Checked = True
        End Select

        chkDiagonale.Checked = (Diag <> 0)
        chkZyklen.Checked = CycleFlag

        ' KonFlag True selects opt2. Otherwise Imax 0 selects opt1 and a nonzero Imax selects
        ' opt3. Str gives a positive Imax a leading space in txtIK.
        opt1.Checked = False
        opt2.Checked = False
        opt3.Checked = False
        If KonFlag = True Then opt2.Checked = True
        If KonFlag = False Then
            txtIK.Text = Str(Imax)
            If Imax = 0 Then
                opt1.Checked = True
            Else
                opt3.Checked = True
            End If
        End If
        If OptSuk = 1 Then optSuk1.Checked = True Else optSuk1.Checked = False
        If OptSuk = 2 Then optSuk2.Checked = True Else optSuk2.Checked = False
        If OptSuk = 3 Then optSuk3.Checked = True Else optSuk3.Checked = False
        If OptSuk = 4 Then optSuk4.Checked = True Else optSuk4.Checked = False
        If OptSuk = 5 Then optSuk5.Checked = True Else optSuk5.Checked = False

        ' if stochastisch is selected, no cycles can be calculated
        If OptSuk = 5 Then
            Variable.CycleFlag = False
            chkZyklen.Checked = False
            chkZyklen.Enabled = False
        End If

        If Solver = True Then opt4.Checked = True Else opt5.Checked = True
        txtMC.Text = Format(N_MonteCarlo)
        ' Centres the dialog using frmMain's size only, not its position, then shifts it 50 units
        ' up.
        Me.Top = ((frmMain.Height - Me.Height) / 2) - 50
        Me.Left = (frmMain.Width - Me.Width) / 2
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If chkDiagonale.Checked = True Then Diag = 1 Else Diag = 0
        If chkZyklen.Checked = True Then CycleFlag = True Else CycleFlag = False
        '   keine Gewichte ==> Sortiere ohne Gewichte
        If optWeight1.Checked = True AndAlso OptSort3 Then
            OptSort1 = True
            OptSort3 = False
        End If

        ' With the diagonal off, this zeroes every CIM entry whose two group indices are equal.
        ' For example, ZusZahl(1) = 3 clears nine entries for group 1. Checking the box again
        ' later does not restore them.
        If Diag = 0 Then
            Dim idesA, iobjA, iobjB As Integer

            For idesA = 1 To DesZahl
                For iobjA = 1 To ZusZahl(idesA)
                    For iobjB = 1 To ZusZahl(idesA)
                        CIM(idesA, iobjA, idesA, iobjB) = 0
                    Next iobjB
                Next iobjA
            Next idesA
        End If

        If Me.optWeight1.Checked = True Then OptWeight = 1
        If Me.optWeight2.Checked = True Then OptWeight = 2
        If Me.optWeight3.Checked = True Then OptWeight = 3

        If opt1.Checked = True Then
            KonFlag = False
            Imax = 0
        End If

        If opt2.Checked = True Then
            KonFlag = True
            Imax = 0
        End If

        ' Val reads up to the first non-numeric character, so "12x" gives 12. A value outside the
        ' Integer range makes CInt throw.
        If opt3.Checked = True Then
            KonFlag = False
            Imax = CInt(Val(txtIK.Text))
        End If

        If optSuk1.Checked = True Then OptSuk = 1
        If optSuk2.Checked = True Then OptSuk = 2
        If optSuk3.Checked = True Then OptSuk = 3
        If optSuk4.Checked = True Then OptSuk = 4
        ' Reseeds the random generator so the stochastic option draws new numbers.
        If optSuk5.Checked = True Then OptSuk = 5 : Randomize()

        Solver = opt4.Checked

        If Solver = False Then Randomize()
        ' Text of ten or more characters is ignored and the old count is kept. Shorter text is
        ' clamped to at least 1, so "0" or "abc" gives 1.
        If Len(txtMC.Text) < 10 Then
            N_MonteCarlo = CLng(Val(txtMC.Text))
            If N_MonteCarlo < 1 Then N_MonteCarlo = 1
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the global CycleFlag at once when option 5 is picked, before OK. Cancelling the dialog
    ''' therefore does not undo it.
    ''' </summary>
    Private Sub optSuk5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSuk5.CheckedChanged
        If optSuk5.Checked = True Then
            Variable.CycleFlag = False
            chkZyklen.Checked = False
            chkZyklen.Enabled = False
        Else
            chkZyklen.Enabled = True
        End If
    End Sub
End Class
