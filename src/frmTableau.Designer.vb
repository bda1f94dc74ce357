<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableau
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTableau))
        Me.webTableau = New System.Windows.Forms.WebBrowser
        Me.cmdSort = New System.Windows.Forms.Button
        Me.lblSznWahl = New System.Windows.Forms.Label
        Me.cmdRight = New System.Windows.Forms.Button
        Me.cmdLeft = New System.Windows.Forms.Button
        Me.cboSznWahl = New System.Windows.Forms.ComboBox
        Me.lblDesWahl = New System.Windows.Forms.Label
        Me.cboDesWahl = New System.Windows.Forms.ComboBox
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.txtTitel = New System.Windows.Forms.TextBox
        Me.cmdTitel2 = New System.Windows.Forms.Button
        Me.cmdTitel1 = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.dlgFileSave = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'webTableau
        '
        Me.webTableau.Location = New System.Drawing.Point(21, 30)
        Me.webTableau.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.webTableau.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webTableau.Name = "webTableau"
        Me.webTableau.Size = New System.Drawing.Size(920, 480)
        Me.webTableau.TabIndex = 3
        '
        'cmdSort
        '
        Me.cmdSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSort.Location = New System.Drawing.Point(389, 520)
        Me.cmdSort.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.Size = New System.Drawing.Size(91, 30)
        Me.cmdSort.TabIndex = 16
        Me.cmdSort.Text = "Sortieren"
        Me.cmdSort.UseVisualStyleBackColor = True
        '
        'lblSznWahl
        '
        Me.lblSznWahl.AutoSize = True
        Me.lblSznWahl.Location = New System.Drawing.Point(21, 525)
        Me.lblSznWahl.Name = "lblSznWahl"
        Me.lblSznWahl.Size = New System.Drawing.Size(141, 17)
        Me.lblSznWahl.TabIndex = 15
        Me.lblSznWahl.Text = "Bewege Szenario Nr."
        Me.lblSznWahl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdRight
        '
        Me.cmdRight.Image = CType(resources.GetObject("cmdRight.Image"), System.Drawing.Image)
        Me.cmdRight.Location = New System.Drawing.Point(296, 520)
        Me.cmdRight.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(37, 30)
        Me.cmdRight.TabIndex = 14
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'cmdLeft
        '
        Me.cmdLeft.Image = CType(resources.GetObject("cmdLeft.Image"), System.Drawing.Image)
        Me.cmdLeft.Location = New System.Drawing.Point(247, 520)
        Me.cmdLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdLeft.Name = "cmdLeft"
        Me.cmdLeft.Size = New System.Drawing.Size(37, 30)
        Me.cmdLeft.TabIndex = 13
        Me.cmdLeft.UseVisualStyleBackColor = True
        '
        'cboSznWahl
        '
        Me.cboSznWahl.FormattingEnabled = True
        Me.cboSznWahl.Location = New System.Drawing.Point(166, 521)
        Me.cboSznWahl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboSznWahl.Name = "cboSznWahl"
        Me.cboSznWahl.Size = New System.Drawing.Size(71, 24)
        Me.cboSznWahl.TabIndex = 12
        '
        'lblDesWahl
        '
        Me.lblDesWahl.AutoSize = True
        Me.lblDesWahl.Location = New System.Drawing.Point(495, 527)
        Me.lblDesWahl.Name = "lblDesWahl"
        Me.lblDesWahl.Size = New System.Drawing.Size(127, 17)
        Me.lblDesWahl.TabIndex = 17
        Me.lblDesWahl.Text = "Bewege Deskriptor"
        Me.lblDesWahl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDesWahl
        '
        Me.cboDesWahl.FormattingEnabled = True
        Me.cboDesWahl.Location = New System.Drawing.Point(630, 522)
        Me.cboDesWahl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboDesWahl.Name = "cboDesWahl"
        Me.cboDesWahl.Size = New System.Drawing.Size(101, 24)
        Me.cboDesWahl.TabIndex = 18
        '
        'cmdDown
        '
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(746, 520)
        Me.cmdDown.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(37, 30)
        Me.cmdDown.TabIndex = 19
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(795, 520)
        Me.cmdUp.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(37, 30)
        Me.cmdUp.TabIndex = 20
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(262, 3)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(300, 22)
        Me.txtTitel.TabIndex = 21
        '
        'cmdTitel2
        '
        Me.cmdTitel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTitel2.Location = New System.Drawing.Point(572, 3)
        Me.cmdTitel2.Name = "cmdTitel2"
        Me.cmdTitel2.Size = New System.Drawing.Size(34, 23)
        Me.cmdTitel2.TabIndex = 22
        Me.cmdTitel2.Text = "OK"
        Me.cmdTitel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdTitel2.UseVisualStyleBackColor = True
        '
        'cmdTitel1
        '
        Me.cmdTitel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTitel1.Location = New System.Drawing.Point(341, 520)
        Me.cmdTitel1.Name = "cmdTitel1"
        Me.cmdTitel1.Size = New System.Drawing.Size(38, 30)
        Me.cmdTitel1.TabIndex = 23
        Me.cmdTitel1.Text = "T"
        Me.cmdTitel1.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(852, 522)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(91, 30)
        Me.cmdSave.TabIndex = 24
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmTableau
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 559)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdTitel1)
        Me.Controls.Add(Me.cmdTitel2)
        Me.Controls.Add(Me.txtTitel)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cboDesWahl)
        Me.Controls.Add(Me.lblDesWahl)
        Me.Controls.Add(Me.cmdSort)
        Me.Controls.Add(Me.lblSznWahl)
        Me.Controls.Add(Me.cmdRight)
        Me.Controls.Add(Me.cmdLeft)
        Me.Controls.Add(Me.cboSznWahl)
        Me.Controls.Add(Me.webTableau)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTableau"
        Me.Text = " Tableau"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents webTableau As System.Windows.Forms.WebBrowser
    Friend WithEvents cmdSort As System.Windows.Forms.Button
    Friend WithEvents lblSznWahl As System.Windows.Forms.Label
    Friend WithEvents cmdRight As System.Windows.Forms.Button
    Friend WithEvents cmdLeft As System.Windows.Forms.Button
    Friend WithEvents cboSznWahl As System.Windows.Forms.ComboBox
    Friend WithEvents lblDesWahl As System.Windows.Forms.Label
    Friend WithEvents cboDesWahl As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents cmdTitel2 As System.Windows.Forms.Button
    Friend WithEvents cmdTitel1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents dlgFileSave As System.Windows.Forms.SaveFileDialog
End Class
