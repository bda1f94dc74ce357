' Shows HTML in the webKomment browser control inside a child window of frmMain and saves it as an
' .htm file. Load and Resize share one layout, and the save handler picks its behaviour from the
' window caption and from whether frmSchritt is visible.
Option Strict Off
Option Explicit On

Public Class frmKomment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting frmMain as the MDI parent and showing it makes this form open inside the main
    ''' window.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
    End Sub

    Private Sub frmKomment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' A client height of 400 gives a browser height of 350 and a button top of 10 + 350 + 8 =
        ' 368; a width of 500 gives a browser width of 470 and a button left of 250 - 60 = 190.
        webKomment.Left = 10
        webKomment.Top = 10
        webKomment.Height = Me.ClientRectangle.Height - 50
        webKomment.Width = Me.Width - 30
        cmdSave.Top = webKomment.Top + webKomment.Height + 8
        cmdSave.Left = Me.Width \ 2 - 60
        cmdSave.Text = X_frmSAusgabe_Speichern

    End Sub
    ''' <summary>
    ''' Repeats the Load layout so the browser and button follow the form size; only the button
    ''' caption is left to Load.
    ''' </summary>
    Private Sub frmKomment_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        webKomment.Left = 10
        webKomment.Top = 10
        webKomment.Height = Me.ClientRectangle.Height - 50
        webKomment.Width = Me.Width - 30
        cmdSave.Top = webKomment.Top + webKomment.Height + 8
        cmdSave.Left = Me.Width \ 2 - 60

    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo Fehler

        Dim dat As Integer
        ' This branch and the workbook branch below exclude each other through X_WorkBook_16; with
        ' any other caption and frmSchritt hidden, nothing is saved.
        If (Me.Text = X_frmSchritt_Komm Or frmSchritt.Visible) And Me.Text <> X_WorkBook_16 Then
            dlgFileSave.FileName = ""
            dlgFileSave.Filter = "htm-Files|*.htm"
            dlgFileSave.FilterIndex = 1
            If frmSchritt.Visible Then
                dlgFileSave.Title = "Save diagram"
            Else
                dlgFileSave.Title = "Save report"
            End If
            If dlgFileSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                dat = FreeFile()
                FileOpen(dat, dlgFileSave.FileName, OpenMode.Output)
                Dim html As String
                html = webKomment.DocumentText
                ' The arrow image tags are replaced with text arrows before SystemPfad is
                ' stripped, because removing the path first would stop the full tags from
                ' matching.
                html = html.Replace("<img SRC='" & SystemPfad & "\arr_d.png'>", "<font face='Arial' size='+3'>&darr;</font><br>&nbsp;")
                html = html.Replace("<img SRC='" & SystemPfad & "\arr_u.png'>", "<font face='Arial' size='+3'>&uarr;</font><br>&nbsp;")
                html = html.Replace(SystemPfad, "")
                Print(dat, html)
                FileClose(dat)
            End If
        End If
        If Me.Text = X_WorkBook_16 Then
            dlgFileSave.FileName = ""
            dlgFileSave.Filter = "htm-Files|*.htm"
            dlgFileSave.FilterIndex = 1
            dlgFileSave.Title = "Save workbook"
            If dlgFileSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                dat = FreeFile()
                FileOpen(dat, dlgFileSave.FileName, OpenMode.Output)
                Print(dat, webKomment.DocumentText)
                FileClose(dat)
            End If
        End If

        Exit Sub
Fehler:
        MsgBox(Speicherfehler, MsgBoxStyle.Exclamation)
        FileClose(dat)
    End Sub
End Class
