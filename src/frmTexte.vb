''' <summary>
''' Edits a free-text comment for the item at Texte(DesZ, DesS), which is saved back when the window
''' closes.
''' </summary>
Public Class frmTexte

    Private Sub frmTexte_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Inhalt As String

        Inhalt = txtTexte.Text
        Inhalt = Inhalt.Replace("""", "'")
        'Auf Anf.zeichen wird in XML-Datei beim Speichern der Projektdaten reagiert.
        'Darum müssen sie vom Eingabetext eliminiert werden.
        'Andernfalls könnten Projekte mit Anführungszeichen selber nicht mehr geöffnet werden. 
        Texte(DesZ, DesS) = Inhalt
        ' Only a non-empty text enables the comment menu and sets EssayFlag. Emptying the text
        ' leaves both as they were.
        If Inhalt <> "" Then
            frmMain.mnuKommentareZeigen.Enabled = True
            EssayFlag = True
        End If
    End Sub

    Private Sub frmTexte_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtTexte.Font = New Font("Arial", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' Putting a non-empty stored text into the box raises TextChanged, so CimMod is restored
        ' to its previous value right after filling the box.
        Dim CimModVorher As Boolean = CimMod
        txtTexte.Text = Texte(DesZ, DesS)
        CimMod = CimModVorher
        txtTexte.SelectionStart = 0

    End Sub
 
 
    Private Sub txtTexte_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTexte.TextChanged
        CimMod = True
    End Sub


    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me.MdiParent = frmMain
        'damit die MdiChild offen ist, wenn die main geöffnet ist.
        frmMain.Show()

    End Sub

    Private Sub frmTexte_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Keeps fixed margins to the outer form size. A 400 x 380 form gives a 363 x 315 text box.
        txtTexte.Width = Me.Width - 37
        txtTexte.Height = Me.Height - 65

    End Sub

End Class
