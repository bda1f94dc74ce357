<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdDruck As System.Windows.Forms.Button
    Public WithEvents cmdEnde As System.Windows.Forms.Button
    Public WithEvents cmdAb As System.Windows.Forms.Button
    Public WithEvents cmdAuf As System.Windows.Forms.Button
    Friend WithEvents grdEdit As System.Windows.Forms.DataGridView
    Friend WithEvents DruckDokument As System.Drawing.Printing.PrintDocument
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDruck = New System.Windows.Forms.Button
        Me.cmdEnde = New System.Windows.Forms.Button
        Me.cmdAb = New System.Windows.Forms.Button
        Me.cmdAuf = New System.Windows.Forms.Button
        Me.grdEdit = New System.Windows.Forms.DataGridView
        Me.DruckDokument = New System.Drawing.Printing.PrintDocument
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDruck
        '
        Me.cmdDruck.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDruck.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDruck.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDruck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDruck.Location = New System.Drawing.Point(330, 375)
        Me.cmdDruck.Name = "cmdDruck"
        Me.cmdDruck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDruck.Size = New System.Drawing.Size(82, 32)
        Me.cmdDruck.TabIndex = 4
        Me.cmdDruck.Text = "&Drucken"
        Me.cmdDruck.UseVisualStyleBackColor = False
        Me.cmdDruck.Visible = False
        '
        'cmdEnde
        '
        Me.cmdEnde.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEnde.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEnde.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEnde.Location = New System.Drawing.Point(200, 375)
        Me.cmdEnde.Name = "cmdEnde"
        Me.cmdEnde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEnde.Size = New System.Drawing.Size(120, 32)
        Me.cmdEnde.TabIndex = 3
        Me.cmdEnde.Text = "&Übernehmen"
        Me.cmdEnde.UseVisualStyleBackColor = False
        Me.cmdEnde.Visible = False
        '
        'cmdAb
        '
        Me.cmdAb.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAb.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAb.Font = New System.Drawing.Font("Courier New", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAb.Location = New System.Drawing.Point(70, 375)
        Me.cmdAb.Name = "cmdAb"
        Me.cmdAb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAb.Size = New System.Drawing.Size(32, 32)
        Me.cmdAb.TabIndex = 1
        Me.cmdAb.Text = "-"
        Me.cmdAb.UseVisualStyleBackColor = False
        Me.cmdAb.Visible = False
        '
        'cmdAuf
        '
        Me.cmdAuf.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAuf.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAuf.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAuf.Location = New System.Drawing.Point(18, 375)
        Me.cmdAuf.Name = "cmdAuf"
        Me.cmdAuf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAuf.Size = New System.Drawing.Size(32, 32)
        Me.cmdAuf.TabIndex = 0
        Me.cmdAuf.Text = "+"
        Me.cmdAuf.UseVisualStyleBackColor = False
        Me.cmdAuf.Visible = False
        '
        'grdEdit
        '
        Me.grdEdit.AllowDrop = True
        Me.grdEdit.AllowUserToAddRows = False
        Me.grdEdit.AllowUserToDeleteRows = False
        Me.grdEdit.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdEdit.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdEdit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEdit.ColumnHeadersVisible = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdEdit.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdEdit.GridColor = System.Drawing.SystemColors.Window
        Me.grdEdit.Location = New System.Drawing.Point(18, 22)
        Me.grdEdit.Name = "grdEdit"
        Me.grdEdit.RowHeadersVisible = False
        Me.grdEdit.RowTemplate.Height = 24
        Me.grdEdit.Size = New System.Drawing.Size(240, 150)
        Me.grdEdit.TabIndex = 6
        Me.grdEdit.Visible = False
        '
        'frmEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(434, 434)
        Me.Controls.Add(Me.grdEdit)
        Me.Controls.Add(Me.cmdDruck)
        Me.Controls.Add(Me.cmdEnde)
        Me.Controls.Add(Me.cmdAb)
        Me.Controls.Add(Me.cmdAuf)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(95, 150)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Cross-Impact Matrix"
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
