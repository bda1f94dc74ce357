<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPathways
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
        Me.txtTexte = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtTexte
        '
        Me.txtTexte.Location = New System.Drawing.Point(12, 12)
        Me.txtTexte.Multiline = True
        Me.txtTexte.Name = "txtTexte"
        Me.txtTexte.ReadOnly = True
        Me.txtTexte.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTexte.Size = New System.Drawing.Size(559, 305)
        Me.txtTexte.TabIndex = 0
        Me.txtTexte.WordWrap = False
        '
        'frmPathways
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(587, 329)
        Me.Controls.Add(Me.txtTexte)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPathways"
        Me.Text = "Pathways"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTexte As System.Windows.Forms.TextBox
End Class
