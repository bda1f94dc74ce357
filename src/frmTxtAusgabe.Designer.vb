<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTxtAusgabe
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTxtAusgabe))
        Me.txtAusgabe = New System.Windows.Forms.TextBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdDruck = New System.Windows.Forms.Button
        Me.DruckDokument = New System.Drawing.Printing.PrintDocument
        Me.SuspendLayout()
        '
        'txtAusgabe
        '
        Me.txtAusgabe.AcceptsReturn = True
        Me.txtAusgabe.BackColor = System.Drawing.Color.White
        Me.txtAusgabe.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtAusgabe.Location = New System.Drawing.Point(10, 15)
        Me.txtAusgabe.MaxLength = 0
        Me.txtAusgabe.Multiline = True
        Me.txtAusgabe.Name = "txtAusgabe"
        Me.txtAusgabe.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAusgabe.Size = New System.Drawing.Size(582, 617)
        Me.txtAusgabe.TabIndex = 0
        Me.txtAusgabe.WordWrap = False
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(140, 645)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(102, 32)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "Schließen"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdDruck
        '
        Me.cmdDruck.Location = New System.Drawing.Point(340, 645)
        Me.cmdDruck.Name = "cmdDruck"
        Me.cmdDruck.Size = New System.Drawing.Size(102, 32)
        Me.cmdDruck.TabIndex = 2
        Me.cmdDruck.Text = "Drucken"
        Me.cmdDruck.UseVisualStyleBackColor = False
        '
        'frmTxtAusgabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(603, 679)
        Me.Controls.Add(Me.cmdDruck)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.txtAusgabe)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(112, 174)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTxtAusgabe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text Ausgabe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtAusgabe As System.Windows.Forms.TextBox
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdDruck As System.Windows.Forms.Button
    Friend WithEvents DruckDokument As System.Drawing.Printing.PrintDocument
End Class
