Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmJaNein
	Inherits System.Windows.Forms.Form
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Hinweis: Das Windows Form-Designer benötigt den folgenden Prozeduraufruf
		InitializeComponent()
        Me.MdiParent = frmMain
        frmMain.Show()
	End Sub
	'UPGRADE_NOTE: Dispose wurde aktualisiert. Klicken Sie hier, um weitere Informationen zu erhalten: "ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows Form-Designer benötigt diese Prozedur
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdNein As System.Windows.Forms.Button
	Public WithEvents cmdJa As System.Windows.Forms.Button
    Public WithEvents lblText As System.Windows.Forms.Label
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJaNein))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdNein = New System.Windows.Forms.Button
		Me.cmdJa = New System.Windows.Forms.Button
		Me.lblText = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdNein
		'
		Me.cmdNein.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNein.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNein.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNein.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNein.Location = New System.Drawing.Point(162, 97)
		Me.cmdNein.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdNein.Name = "cmdNein"
		Me.cmdNein.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNein.Size = New System.Drawing.Size(70, 25)
		Me.cmdNein.TabIndex = 2
		Me.cmdNein.Text = "&Nein"
		Me.cmdNein.UseVisualStyleBackColor = False
		'
		'cmdJa
		'
		Me.cmdJa.BackColor = System.Drawing.SystemColors.Control
		Me.cmdJa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdJa.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdJa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdJa.Location = New System.Drawing.Point(50, 97)
		Me.cmdJa.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdJa.Name = "cmdJa"
		Me.cmdJa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdJa.Size = New System.Drawing.Size(70, 25)
		Me.cmdJa.TabIndex = 1
		Me.cmdJa.Text = "&Ja"
		Me.cmdJa.UseVisualStyleBackColor = False

		'
		'lblText
		'
		Me.lblText.AutoSize = True
		Me.lblText.BackColor = System.Drawing.SystemColors.Control
		Me.lblText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText.Location = New System.Drawing.Point(31, 13)
		Me.lblText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblText.Name = "lblText"
		Me.lblText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText.Size = New System.Drawing.Size(34, 17)
		Me.lblText.TabIndex = 0
		Me.lblText.Text = "Text"
		Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmJaNein
		'
		Me.AcceptButton = Me.cmdNein
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(290, 142)
		Me.Controls.Add(Me.cmdNein)
		Me.Controls.Add(Me.cmdJa)
		Me.Controls.Add(Me.lblText)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 28)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmJaNein"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " ScenarioWizard"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
