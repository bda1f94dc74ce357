<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
#Region "Windows Form Designer generated code "
		'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(Disposing)
        End Sub
        'Wird vom Windows Form-Designer benötigt.
        Private components As System.ComponentModel.IContainer
        Public ToolTip1 As System.Windows.Forms.ToolTip
        Public WithEvents pgbAuswertung As System.Windows.Forms.ProgressBar
        'Hinweis: Die folgende Prozedur wird vom Windows Form-Designer benötigt.
        'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgress))
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.pgbAuswertung = New System.Windows.Forms.ProgressBar
            Me.SuspendLayout()
            '
            'pgbAuswertung
            '
            Me.pgbAuswertung.Location = New System.Drawing.Point(20, 13)
            Me.pgbAuswertung.Name = "pgbAuswertung"
            Me.pgbAuswertung.Size = New System.Drawing.Size(255, 21)
            Me.pgbAuswertung.TabIndex = 0
            '
            'frmProgress
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.SystemColors.ScrollBar
            Me.ClientSize = New System.Drawing.Size(293, 53)
            Me.Controls.Add(Me.pgbAuswertung)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.Location = New System.Drawing.Point(370, 137)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmProgress"
            Me.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = " Auswertung läuft ..."
            Me.ResumeLayout(False)

        End Sub
#End Region 
End Class
