<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFaktor
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.MdiParent = frmMain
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtFaktor As System.Windows.Forms.TextBox
	Public WithEvents lblFaktor As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaktor))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtFaktor = New System.Windows.Forms.TextBox
		Me.lblFaktor = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(80, 90)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(82, 30)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.txtFaktor.AcceptsReturn = True
		Me.txtFaktor.BackColor = System.Drawing.SystemColors.Window
		Me.txtFaktor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFaktor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFaktor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFaktor.Location = New System.Drawing.Point(130, 30)
		Me.txtFaktor.MaxLength = 0
		Me.txtFaktor.Name = "txtFaktor"
		Me.txtFaktor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFaktor.Size = New System.Drawing.Size(72, 26)
		Me.txtFaktor.TabIndex = 0
		Me.txtFaktor.Text = "1"
		Me.lblFaktor.BackColor = System.Drawing.SystemColors.Control
		Me.lblFaktor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFaktor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFaktor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFaktor.Location = New System.Drawing.Point(40, 32)
		Me.lblFaktor.Name = "lblFaktor"
		Me.lblFaktor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFaktor.Size = New System.Drawing.Size(72, 22)
		Me.lblFaktor.TabIndex = 1
		Me.lblFaktor.Text = "Faktor:"
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(250, 138)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(txtFaktor)
		Me.Controls.Add(lblFaktor)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(100, 127)
		Me.Name = "frmFaktor"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Faktormultiplikation"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
