' Lets the user pick one of four design types, held in the shared flags OptDesTyp1 to OptDesTyp4,
' for the DesZahl descriptors whose state counts are in ZusZahl. Load falls back to type 1 when
' the stored type no longer fits those counts and disables the options that cannot apply. OK
' writes the choice back, renames every descriptor's states, and rebuilds the CIM entries from one
' cell per descriptor pair.
Option Strict Off
Option Explicit On

Friend Class frmMuster
    Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    Private Sub frmMuster_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Width = 180
        Me.Height = 275

        ' Centres the dialog horizontally on frmMain and places it 50 pixels above its vertical
        ' centre.
        Me.Top = CInt((frmMain.Height - Me.Height) / 2 - 50)
        Me.Left = CInt((frmMain.Width - Me.Width) / 2)
        cmdOK.Top = optPol3.Top + optPol3.Height + 15
        Me.Text = X_Muster_Titel
        optMehr.Text = X_frmMuster_DesTyp1
        optEvent.Text = X_frmMuster_DesTyp2
        optPol2.Text = X_frmMuster_DesTyp3
        optPol3.Text = X_frmMuster_DesTyp4

        Dim OptE As Boolean
        ' Types 2 and 3 need every descriptor to have exactly two states, and type 4 needs exactly
        ' three; a single mismatch resets the choice to type 1. With DesZahl = 0 the loops do not
        ' run and the stored type is kept.
        If OptDesTyp2 Or OptDesTyp3 Then
            OptE = False
            Dim i As Integer
            For i = 1 To DesZahl
                If ZusZahl(i) <> 2 Then
                    OptE = True
                End If
            Next i
            If OptE Then
                OptDesTyp1 = True
                OptDesTyp2 = False
                OptDesTyp3 = False
            End If
        End If
        If OptDesTyp4 Then
            OptE = False
            Dim i As Integer
            For i = 1 To DesZahl
                If ZusZahl(i) <> 3 Then
                    OptE = True
                End If
            Next i
            If OptE Then
                OptDesTyp1 = True
                OptDesTyp4 = False
            End If
        End If

        optMehr.Checked = OptDesTyp1
        optEvent.Checked = OptDesTyp2
        optPol2.Checked = OptDesTyp3
        optPol3.Checked = OptDesTyp4
        optMehr.Enabled = True
        optEvent.Enabled = True
        optPol2.Enabled = True
        optPol3.Enabled = True

        ' The same checks decide which options can be chosen: state counts 2, 2, 3 disable the
        ' event and both pole options, leaving only the first.
        OptE = False
        Dim j As Integer
        For j = 1 To DesZahl
            If ZusZahl(j) <> 2 Then
                OptE = True
            End If
        Next j
        If OptE Then
            optEvent.Enabled = False
            optPol2.Enabled = False
        End If

        OptE = False
        For j = 1 To DesZahl
            If ZusZahl(j) <> 3 Then
                OptE = True
            End If
        Next j
        If OptE Then
            optPol3.Enabled = False
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Leaving type 1 needs confirmation; answering No closes the dialog and leaves all flags
        ' and data untouched.
        If OptDesTyp1 And optMehr.Checked = False Then
            If MsgBox(X_TypChange, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Me.Close() : Exit Sub
        End If
        OptDesTyp1 = optMehr.Checked
        OptDesTyp2 = optEvent.Checked
        OptDesTyp3 = optPol2.Checked
        OptDesTyp4 = optPol3.Checked

        Dim i, j As Integer
        ' When none of types 2 to 4 is chosen, ZusZahl, the state names and CIM stay as they were.
        If OptDesTyp2 Then
            For i = 1 To DesZahl
                ZusZahl(i) = 2
                ZusName(i, 1) = "0"
                ZusName(i, 2) = "1"
                ZusNameK(i, 1) = "0"
                ZusNameK(i, 2) = "1"
            Next i
            ZusZahlM = 2

        End If
        If OptDesTyp3 Then
            For i = 1 To DesZahl
                ZusZahl(i) = 2
                ZusName(i, 1) = "-"
                ZusName(i, 2) = "+"
                ZusNameK(i, 1) = "-"
                ZusNameK(i, 2) = "+"
            Next i
            ZusZahlM = 2

        End If

        If OptDesTyp4 Then
            For i = 1 To DesZahl
                ZusZahl(i) = 3
                ZusName(i, 1) = "-"
                ZusName(i, 2) = "0"
                ZusName(i, 3) = "+"
                ZusNameK(i, 1) = "-"
                ZusNameK(i, 2) = "0"
                ZusNameK(i, 3) = "+"
            Next i
            ZusZahlM = 3
        End If
        ' Close does not end the handler, so the CIM updates below still run.
        Me.Close()
        If OptDesTyp2 Then
            For i = 1 To DesZahl
                For j = 1 To DesZahl
                    ' CIM(i, 2, j, 2) is the source value v; state 1 of descriptor i gets no
                    ' influence, so v = 3 gives 0, 0 for state 1 and -3, 3 for state 2.
                    CIM(i, 2, j, 1) = -CIM(i, 2, j, 2)
                    CIM(i, 1, j, 1) = 0
                    CIM(i, 1, j, 2) = 0
                Next j
            Next i
        End If
        If OptDesTyp3 Then
            For i = 1 To DesZahl
                For j = 1 To DesZahl
                    ' With v = CIM(i, 2, j, 2) = 3, state 1 becomes 3, -3 and state 2 becomes -3,
                    ' 3, so the signs mirror between the two states.
                    CIM(i, 2, j, 1) = -CIM(i, 2, j, 2)
                    CIM(i, 1, j, 2) = -CIM(i, 2, j, 2)
                    CIM(i, 1, j, 1) = CIM(i, 2, j, 2)
                Next j
            Next i
        End If
        If OptDesTyp4 Then
            For i = 1 To DesZahl
                For j = 1 To DesZahl
                    ' Only the corner cells of each 3 by 3 block keep values: v = CIM(i, 3, j, 3)
                    ' = 2 gives 2, 0, -2; 0, 0, 0; -2, 0, 2, with the "0" state's row and column
                    ' zeroed.
                    CIM(i, 1, j, 1) = CIM(i, 3, j, 3)
                    CIM(i, 1, j, 2) = 0
                    CIM(i, 1, j, 3) = -CIM(i, 3, j, 3)
                    CIM(i, 2, j, 1) = 0
                    CIM(i, 2, j, 2) = 0
                    CIM(i, 2, j, 3) = 0
                    CIM(i, 3, j, 1) = -CIM(i, 3, j, 3)
                    CIM(i, 3, j, 2) = 0
                Next j
            Next i
        End If
    End Sub

End Class
