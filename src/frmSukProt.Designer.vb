<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSukProt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtSukProt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtSukProt
        '
        Me.txtSukProt.BackColor = System.Drawing.Color.White
        Me.txtSukProt.Location = New System.Drawing.Point(12, 12)
        Me.txtSukProt.Multiline = True
        Me.txtSukProt.Name = "txtSukProt"
        Me.txtSukProt.ReadOnly = True
        Me.txtSukProt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSukProt.Size = New System.Drawing.Size(263, 471)
        Me.txtSukProt.TabIndex = 0
        '
        'frmSukProt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 495)
        Me.Controls.Add(Me.txtSukProt)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSukProt"
        Me.Text = "Protokoll"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSukProt As System.Windows.Forms.TextBox
End Class
