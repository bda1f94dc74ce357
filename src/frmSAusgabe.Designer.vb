<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAusgabe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip

    Public WithEvents cmdFilter As System.Windows.Forms.Button
    Public WithEvents cmdSpeichern As System.Windows.Forms.Button
    Public WithEvents cmdStatistik As System.Windows.Forms.Button
    Public WithEvents cmdDrucken As System.Windows.Forms.Button
    Public WithEvents cmdSA As System.Windows.Forms.Button
    Public WithEvents txtAusgabe As System.Windows.Forms.TextBox

    Friend WithEvents DruckDokument As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtSznNr As System.Windows.Forms.TextBox
    Friend WithEvents grpAnalyse As System.Windows.Forms.GroupBox
    Public WithEvents cmdLT As System.Windows.Forms.Button
    Friend WithEvents cmdKom As System.Windows.Forms.Button
    Friend WithEvents cmdTableau As System.Windows.Forms.Button
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    ' HINWEIS:  Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    ' Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    ' Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAusgabe))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFilter = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.cmdStatistik = New System.Windows.Forms.Button
        Me.cmdDrucken = New System.Windows.Forms.Button
        Me.cmdSA = New System.Windows.Forms.Button
        Me.txtAusgabe = New System.Windows.Forms.TextBox
        Me.DruckDokument = New System.Drawing.Printing.PrintDocument
        Me.txtSznNr = New System.Windows.Forms.TextBox
        Me.grpAnalyse = New System.Windows.Forms.GroupBox
        Me.cmdKom = New System.Windows.Forms.Button
        Me.cmdLT = New System.Windows.Forms.Button
        Me.cmdTableau = New System.Windows.Forms.Button
        Me.grpAnalyse.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFilter
        '
        Me.cmdFilter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFilter.Location = New System.Drawing.Point(145, 615)
        Me.cmdFilter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFilter.Size = New System.Drawing.Size(101, 32)
        Me.cmdFilter.TabIndex = 5
        Me.cmdFilter.Text = "&Filter"
        Me.cmdFilter.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(398, 615)
        Me.cmdSpeichern.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(101, 32)
        Me.cmdSpeichern.TabIndex = 4
        Me.cmdSpeichern.Text = "S&peichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'cmdStatistik
        '
        Me.cmdStatistik.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStatistik.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStatistik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStatistik.Location = New System.Drawing.Point(22, 615)
        Me.cmdStatistik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdStatistik.Name = "cmdStatistik"
        Me.cmdStatistik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStatistik.Size = New System.Drawing.Size(101, 32)
        Me.cmdStatistik.TabIndex = 1
        Me.cmdStatistik.Text = "&Häufigkeiten"
        Me.cmdStatistik.UseVisualStyleBackColor = False
        '
        'cmdDrucken
        '
        Me.cmdDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrucken.Location = New System.Drawing.Point(272, 615)
        Me.cmdDrucken.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDrucken.Size = New System.Drawing.Size(101, 32)
        Me.cmdDrucken.TabIndex = 3
        Me.cmdDrucken.Text = "&Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = False
        '
        'cmdSA
        '
        Me.cmdSA.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSA.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSA.Location = New System.Drawing.Point(52, 12)
        Me.cmdSA.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSA.Name = "cmdSA"
        Me.cmdSA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSA.Size = New System.Drawing.Size(40, 25)
        Me.cmdSA.TabIndex = 2
        Me.cmdSA.Text = "&SA"
        Me.cmdSA.UseVisualStyleBackColor = False
        '
        'txtAusgabe
        '
        Me.txtAusgabe.AcceptsReturn = True
        Me.txtAusgabe.BackColor = System.Drawing.SystemColors.Window
        Me.txtAusgabe.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAusgabe.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAusgabe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAusgabe.Location = New System.Drawing.Point(11, 15)
        Me.txtAusgabe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtAusgabe.MaxLength = 0
        Me.txtAusgabe.Multiline = True
        Me.txtAusgabe.Name = "txtAusgabe"
        Me.txtAusgabe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAusgabe.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAusgabe.Size = New System.Drawing.Size(838, 587)
        Me.txtAusgabe.TabIndex = 0
        Me.txtAusgabe.WordWrap = False
        '
        'txtSznNr
        '
        Me.txtSznNr.Location = New System.Drawing.Point(5, 12)
        Me.txtSznNr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSznNr.Name = "txtSznNr"
        Me.txtSznNr.Size = New System.Drawing.Size(39, 22)
        Me.txtSznNr.TabIndex = 6
        Me.txtSznNr.Text = "000"
        Me.txtSznNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpAnalyse
        '
        Me.grpAnalyse.Controls.Add(Me.cmdKom)
        Me.grpAnalyse.Controls.Add(Me.cmdLT)
        Me.grpAnalyse.Controls.Add(Me.txtSznNr)
        Me.grpAnalyse.Controls.Add(Me.cmdSA)
        Me.grpAnalyse.Location = New System.Drawing.Point(646, 607)
        Me.grpAnalyse.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpAnalyse.Name = "grpAnalyse"
        Me.grpAnalyse.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpAnalyse.Size = New System.Drawing.Size(197, 41)
        Me.grpAnalyse.TabIndex = 7
        Me.grpAnalyse.TabStop = False
        '
        'cmdKom
        '
        Me.cmdKom.Location = New System.Drawing.Point(148, 12)
        Me.cmdKom.Name = "cmdKom"
        Me.cmdKom.Size = New System.Drawing.Size(40, 25)
        Me.cmdKom.TabIndex = 8
        Me.cmdKom.Text = "Ko"
        Me.cmdKom.UseVisualStyleBackColor = True
        '
        'cmdLT
        '
        Me.cmdLT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLT.Enabled = False
        Me.cmdLT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLT.Location = New System.Drawing.Point(99, 12)
        Me.cmdLT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdLT.Name = "cmdLT"
        Me.cmdLT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLT.Size = New System.Drawing.Size(40, 25)
        Me.cmdLT.TabIndex = 7
        Me.cmdLT.Text = "&LT"
        Me.cmdLT.UseVisualStyleBackColor = False
        '
        'cmdTableau
        '
        Me.cmdTableau.Location = New System.Drawing.Point(523, 615)
        Me.cmdTableau.Name = "cmdTableau"
        Me.cmdTableau.Size = New System.Drawing.Size(101, 32)
        Me.cmdTableau.TabIndex = 8
        Me.cmdTableau.Text = "Tableau"
        Me.cmdTableau.UseVisualStyleBackColor = True
        '
        'frmSAusgabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(867, 655)
        Me.Controls.Add(Me.cmdTableau)
        Me.Controls.Add(Me.grpAnalyse)
        Me.Controls.Add(Me.cmdFilter)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.cmdStatistik)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.txtAusgabe)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(324, 262)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAusgabe"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Ergebnisausgabe"
        Me.grpAnalyse.ResumeLayout(False)
        Me.grpAnalyse.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
