<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFilter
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
	Public WithEvents txtFilter As System.Windows.Forms.TextBox
	Public WithEvents lblFilter As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFilter))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtFilter = New System.Windows.Forms.TextBox
		Me.lblFilter = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(80, 110)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(102, 32)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.txtFilter.AcceptsReturn = True
		Me.txtFilter.BackColor = System.Drawing.SystemColors.Window
		Me.txtFilter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFilter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFilter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFilter.Location = New System.Drawing.Point(95, 60)
		Me.txtFilter.MaxLength = 0
		Me.txtFilter.Name = "txtFilter"
		Me.txtFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFilter.Size = New System.Drawing.Size(72, 26)
		Me.txtFilter.TabIndex = 0
		Me.txtFilter.Text = "0"
		Me.txtFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.lblFilter.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilter.Location = New System.Drawing.Point(24, 9)
		Me.lblFilter.Name = "lblFilter"
		Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilter.Size = New System.Drawing.Size(230, 48)
		Me.lblFilter.TabIndex = 1
		Me.lblFilter.Text = "Minimale Wirkungstotale:"
		Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(277, 164)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(txtFilter)
		Me.Controls.Add(lblFilter)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(5, 29)
		Me.Name = "frmFilter"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = " Filter"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
