<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchritt
#Region "Windows-Formular-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		MdiParent = frmMain
        frmMain.Show()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdExport As System.Windows.Forms.Button
	Public WithEvents cmdProt As System.Windows.Forms.Button
	Public WithEvents cmdTest As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchritt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdProt = New System.Windows.Forms.Button
        Me.cmdTest = New System.Windows.Forms.Button
        Me.grdSchritt = New System.Windows.Forms.DataGridView
        Me.cmdKommentar = New System.Windows.Forms.Button
        Me.chkHiddenRows = New System.Windows.Forms.CheckBox
        CType(Me.grdSchritt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExport.Location = New System.Drawing.Point(364, 375)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExport.Size = New System.Drawing.Size(84, 32)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "&Export"
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'cmdProt
        '
        Me.cmdProt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProt.Location = New System.Drawing.Point(30, 375)
        Me.cmdProt.Name = "cmdProt"
        Me.cmdProt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProt.Size = New System.Drawing.Size(84, 32)
        Me.cmdProt.TabIndex = 2
        Me.cmdProt.Text = "&Protokoll"
        Me.cmdProt.UseVisualStyleBackColor = False
        '
        'cmdTest
        '
        Me.cmdTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTest.Location = New System.Drawing.Point(120, 375)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTest.Size = New System.Drawing.Size(112, 32)
        Me.cmdTest.TabIndex = 0
        Me.cmdTest.Text = "&Sukzession"
        Me.cmdTest.UseVisualStyleBackColor = False
        '
        'grdSchritt
        '
        Me.grdSchritt.AllowUserToAddRows = False
        Me.grdSchritt.AllowUserToDeleteRows = False
        Me.grdSchritt.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdSchritt.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdSchritt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSchritt.ColumnHeadersVisible = False
        Me.grdSchritt.GridColor = System.Drawing.SystemColors.Window
        Me.grdSchritt.Location = New System.Drawing.Point(12, 12)
        Me.grdSchritt.Name = "grdSchritt"
        Me.grdSchritt.ReadOnly = True
        Me.grdSchritt.RowHeadersVisible = False
        Me.grdSchritt.RowTemplate.Height = 24
        Me.grdSchritt.Size = New System.Drawing.Size(240, 150)
        Me.grdSchritt.TabIndex = 7
        Me.grdSchritt.Visible = False
        '
        'cmdKommentar
        '
        Me.cmdKommentar.Location = New System.Drawing.Point(241, 375)
        Me.cmdKommentar.Name = "cmdKommentar"
        Me.cmdKommentar.Size = New System.Drawing.Size(112, 32)
        Me.cmdKommentar.TabIndex = 9
        Me.cmdKommentar.Text = "&Kommentar"
        Me.cmdKommentar.UseVisualStyleBackColor = True
        '
        'chkHiddenRows
        '
        Me.chkHiddenRows.AutoSize = True
        Me.chkHiddenRows.Location = New System.Drawing.Point(468, 382)
        Me.chkHiddenRows.Name = "chkHiddenRows"
        Me.chkHiddenRows.Size = New System.Drawing.Size(146, 20)
        Me.chkHiddenRows.TabIndex = 10
        Me.chkHiddenRows.Text = "Nur aktive Zeilen"
        Me.chkHiddenRows.UseVisualStyleBackColor = True
        '
        'frmSchritt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(642, 434)
        Me.Controls.Add(Me.chkHiddenRows)
        Me.Controls.Add(Me.cmdKommentar)
        Me.Controls.Add(Me.grdSchritt)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdProt)
        Me.Controls.Add(Me.cmdTest)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(95, 127)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSchritt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = " Einzelschritt-Analyse"
        CType(Me.grdSchritt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdSchritt As System.Windows.Forms.DataGridView
    Friend WithEvents cmdKommentar As System.Windows.Forms.Button
    Friend WithEvents chkHiddenRows As System.Windows.Forms.CheckBox
#End Region
End Class
