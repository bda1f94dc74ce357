<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConSelMan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConSelMan))
        Me.grpStyle = New System.Windows.Forms.GroupBox()
        Me.optSelMan = New System.Windows.Forms.RadioButton()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblDiversity = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.txtDiversity = New System.Windows.Forms.TextBox()
        Me.optDiversity = New System.Windows.Forms.RadioButton()
        Me.optNumber = New System.Windows.Forms.RadioButton()
        Me.grpStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpStyle
        '
        Me.grpStyle.Controls.Add(Me.optSelMan)
        Me.grpStyle.Controls.Add(Me.lblNumber)
        Me.grpStyle.Controls.Add(Me.lblDiversity)
        Me.grpStyle.Controls.Add(Me.txtNumber)
        Me.grpStyle.Controls.Add(Me.txtDiversity)
        Me.grpStyle.Controls.Add(Me.optDiversity)
        Me.grpStyle.Controls.Add(Me.optNumber)
        Me.grpStyle.Location = New System.Drawing.Point(18, 6)
        Me.grpStyle.Margin = New System.Windows.Forms.Padding(4)
        Me.grpStyle.Name = "grpStyle"
        Me.grpStyle.Padding = New System.Windows.Forms.Padding(4)
        Me.grpStyle.Size = New System.Drawing.Size(348, 317)
        Me.grpStyle.TabIndex = 3
        Me.grpStyle.TabStop = False
        '
        'optSelMan
        '
        Me.optSelMan.AutoSize = True
        Me.optSelMan.Checked = True
        Me.optSelMan.Location = New System.Drawing.Point(19, 47)
        Me.optSelMan.Name = "optSelMan"
        Me.optSelMan.Size = New System.Drawing.Size(251, 23)
        Me.optSelMan.TabIndex = 7
        Me.optSelMan.TabStop = True
        Me.optSelMan.Text = "Auswahlmanager deaktiviert"
        Me.optSelMan.UseVisualStyleBackColor = True
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(140, 263)
        Me.lblNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(119, 19)
        Me.lblNumber.TabIndex = 6
        Me.lblNumber.Text = "Szenarienzahl"
        '
        'lblDiversity
        '
        Me.lblDiversity.AutoSize = True
        Me.lblDiversity.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiversity.Location = New System.Drawing.Point(139, 159)
        Me.lblDiversity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiversity.Name = "lblDiversity"
        Me.lblDiversity.Size = New System.Drawing.Size(152, 19)
        Me.lblDiversity.TabIndex = 4
        Me.lblDiversity.Text = "Minimaler Abstand"
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(51, 260)
        Me.txtNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(76, 27)
        Me.txtNumber.TabIndex = 5
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiversity
        '
        Me.txtDiversity.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiversity.Location = New System.Drawing.Point(51, 155)
        Me.txtDiversity.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiversity.Name = "txtDiversity"
        Me.txtDiversity.Size = New System.Drawing.Size(76, 27)
        Me.txtDiversity.TabIndex = 4
        Me.txtDiversity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optDiversity
        '
        Me.optDiversity.AutoSize = True
        Me.optDiversity.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDiversity.Location = New System.Drawing.Point(19, 121)
        Me.optDiversity.Margin = New System.Windows.Forms.Padding(4)
        Me.optDiversity.Name = "optDiversity"
        Me.optDiversity.Size = New System.Drawing.Size(309, 23)
        Me.optDiversity.TabIndex = 1
        Me.optDiversity.Text = "Steuerung über Szenariendiversität"
        Me.optDiversity.UseVisualStyleBackColor = True
        '
        'optNumber
        '
        Me.optNumber.AutoSize = True
        Me.optNumber.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNumber.Location = New System.Drawing.Point(19, 224)
        Me.optNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.optNumber.Name = "optNumber"
        Me.optNumber.Size = New System.Drawing.Size(268, 23)
        Me.optNumber.TabIndex = 0
        Me.optNumber.Text = "Steuerung über Szenarienzahl"
        Me.optNumber.UseVisualStyleBackColor = True
        '
        'frmConSelMan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(384, 338)
        Me.Controls.Add(Me.grpStyle)
        Me.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 200)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConSelMan"
        Me.Text = "Auswahlmanager"
        Me.grpStyle.ResumeLayout(False)
        Me.grpStyle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpStyle As System.Windows.Forms.GroupBox
    Friend WithEvents optDiversity As System.Windows.Forms.RadioButton
    Friend WithEvents optNumber As System.Windows.Forms.RadioButton
    Friend WithEvents txtDiversity As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents lblDiversity As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents optSelMan As System.Windows.Forms.RadioButton
End Class
