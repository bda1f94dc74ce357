''' <summary>
''' Scales the stored impact values by a factor the user types, rounding each product to a whole
''' number. On OK, the four-index CIM array is scaled when EnsZahl is 0. When EnsZahl is positive,
''' the five-index CIE array is scaled instead, for every k from 1 to EnsZahl. All loops start at 1
''' and are bounded by DesZahl and the per-entry counts in ZusZahl. The load handler sets the
''' captions and places the dialog relative to frmMain.
''' </summary>
Friend Class frmFaktor
    Inherits System.Windows.Forms.Form

    Private Sub frmFaktor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = X_Faktor 'Multiplikationsfaktor für Impakt
        lblFaktor.Text = X_Faktor_lblFaktor 'Multiplikationsfaktor:

        Width = 248
        Height = 175
        Top = CInt((frmMain.Height / 2) - 87)
        Left = CInt((frmMain.Width / 2) - 200)
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim Faktor As Single
        Dim c As Integer
        Dim d As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        'Ablauf
        Faktor = CSng(Val(txtFaktor.Text))

        ' Val returns 0 for non-numeric text, so such input sets every value to zero.
        If EnsZahl = 0 Then
            For c = 1 To DesZahl
                For i = 1 To ZusZahl(c)
                    For d = 1 To DesZahl
                        For j = 1 To ZusZahl(d)
                            ' Fix truncates toward zero, so adding 0.5 to non-negative products
                            ' and subtracting 0.5 from negative ones rounds halves away from zero:
                            ' a factor of 1.5 turns 3 into 5 and -3 into -5.
                            If Faktor * CIM(c, i, d, j) >= 0 Then
                                CIM(c, i, d, j) = CInt(Fix(Faktor * CIM(c, i, d, j) + 0.5))
                            Else
                                CIM(c, i, d, j) = CInt(Fix(Faktor * CIM(c, i, d, j) - 0.5))
                            End If
                        Next
                    Next
                Next
            Next
        End If

        If EnsZahl > 0 Then
            For c = 1 To DesZahl
                For i = 1 To ZusZahl(c)
                    For d = 1 To DesZahl
                        For j = 1 To ZusZahl(d)
                            For k = 1 To EnsZahl
                                ' This uses the same half-away-from-zero rounding as the CIM
                                ' branch.
                                If Faktor * CIE(k, c, i, d, j) >= 0 Then
                                    CIE(k, c, i, d, j) = CInt(Fix(Faktor * CIE(k, c, i, d, j) + 0.5))
                                Else
                                    CIE(k, c, i, d, j) = CInt(Fix(Faktor * CIE(k, c, i, d, j) - 0.5))
                                End If
                            Next
                        Next
                    Next
                Next
            Next
        End If

        Close()
    End Sub
End Class
