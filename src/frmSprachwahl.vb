' Lets the user pick one of three languages with check boxes that are kept mutually exclusive,
' stores the choice as 1, 2 or 3 in the shared Sprache value, and closes; Load first fits the
' layout to the label.
Option Strict Off
Option Explicit On
Friend Class frmSprachwahl

    Private Sub frmSprachwahl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The widths build outward: the group box wraps the label with equal side margins, then
        ' the form wraps the group box the same way.
        GroupBox.Width = lblSprachwahl.Width + (2 * lblSprachwahl.Left)
        Width = GroupBox.Width + (2 * GroupBox.Left)
        Image1.Top = lblScenWiz.Top + ((lblScenWiz.Height - Image1.Height) / 2)
        cmdOK.Left = (GroupBox.Width - cmdOK.Width) / 2

        ' Chr maps 241 through the system ANSI code page, so that page decides which letter
        ' appears.
        chkSpanisch.Text = "Espa" & Chr(241) & "ol"

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If chkDeutsch.Checked = True Then : Sprache = 1
        End If
        If chkEnglisch.Checked = True Then : Sprache = 2
        End If
        If chkSpanisch.Checked = True Then : Sprache = 3
        End If
        ' If nothing is checked and Sprache is still 0, the dialog stays open, but a nonzero value
        ' set earlier still closes it.
        If Sprache > 0 Then : Me.Close()
        End If

    End Sub

    Private Sub chkDeutsch_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeutsch.CheckStateChanged
        ' Unchecking the other boxes fires their handlers again, which then do nothing because
        ' those boxes are unchecked.
        If chkDeutsch.Checked = True Then
            chkEnglisch.Checked = False : chkSpanisch.Checked = False
        End If
    End Sub


    Private Sub chkEnglisch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnglisch.CheckedChanged
        If chkEnglisch.Checked = True Then
            chkDeutsch.Checked = False : chkSpanisch.Checked = False
        End If

    End Sub

    Private Sub chkSpanisch_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSpanisch.CheckStateChanged
        If chkSpanisch.Checked = True Then
            chkDeutsch.Checked = False : chkEnglisch.Checked = False
        End If


    End Sub
End Class
