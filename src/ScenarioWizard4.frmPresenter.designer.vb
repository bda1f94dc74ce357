<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPresenter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPresenter))
        Me.grpPresenter = New System.Windows.Forms.GroupBox
        Me.cmdMyScenario = New System.Windows.Forms.Button
        Me.cmdInside = New System.Windows.Forms.Button
        Me.cmdTableau = New System.Windows.Forms.Button
        Me.cmdDatabase = New System.Windows.Forms.Button
        Me.cmdDescriptors = New System.Windows.Forms.Button
        Me.cmdAbout = New System.Windows.Forms.Button
        Me.grpPresenter.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPresenter
        '
        Me.grpPresenter.Controls.Add(Me.cmdMyScenario)
        Me.grpPresenter.Controls.Add(Me.cmdInside)
        Me.grpPresenter.Controls.Add(Me.cmdTableau)
        Me.grpPresenter.Controls.Add(Me.cmdDatabase)
        Me.grpPresenter.Controls.Add(Me.cmdDescriptors)
        Me.grpPresenter.Controls.Add(Me.cmdAbout)
        Me.grpPresenter.Location = New System.Drawing.Point(18, 16)
        Me.grpPresenter.Name = "grpPresenter"
        Me.grpPresenter.Size = New System.Drawing.Size(187, 486)
        Me.grpPresenter.TabIndex = 0
        Me.grpPresenter.TabStop = False
        '
        'cmdMyScenario
        '
        Me.cmdMyScenario.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMyScenario.Location = New System.Drawing.Point(13, 390)
        Me.cmdMyScenario.Name = "cmdMyScenario"
        Me.cmdMyScenario.Size = New System.Drawing.Size(160, 75)
        Me.cmdMyScenario.TabIndex = 5
        Me.cmdMyScenario.Text = "My Scenario"
        Me.cmdMyScenario.UseVisualStyleBackColor = True
        '
        'cmdInside
        '
        Me.cmdInside.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInside.Location = New System.Drawing.Point(13, 316)
        Me.cmdInside.Name = "cmdInside"
        Me.cmdInside.Size = New System.Drawing.Size(160, 75)
        Me.cmdInside.TabIndex = 4
        Me.cmdInside.Text = "Inside the Scenarios"
        Me.cmdInside.UseVisualStyleBackColor = True
        '
        'cmdTableau
        '
        Me.cmdTableau.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTableau.Location = New System.Drawing.Point(13, 241)
        Me.cmdTableau.Name = "cmdTableau"
        Me.cmdTableau.Size = New System.Drawing.Size(160, 75)
        Me.cmdTableau.TabIndex = 3
        Me.cmdTableau.Text = "Scenario Tableau"
        Me.cmdTableau.UseVisualStyleBackColor = True
        '
        'cmdDatabase
        '
        Me.cmdDatabase.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDatabase.Location = New System.Drawing.Point(13, 167)
        Me.cmdDatabase.Name = "cmdDatabase"
        Me.cmdDatabase.Size = New System.Drawing.Size(160, 75)
        Me.cmdDatabase.TabIndex = 2
        Me.cmdDatabase.Text = "Database"
        Me.cmdDatabase.UseVisualStyleBackColor = True
        '
        'cmdDescriptors
        '
        Me.cmdDescriptors.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDescriptors.Location = New System.Drawing.Point(13, 93)
        Me.cmdDescriptors.Name = "cmdDescriptors"
        Me.cmdDescriptors.Size = New System.Drawing.Size(160, 75)
        Me.cmdDescriptors.TabIndex = 1
        Me.cmdDescriptors.Text = "Descriptors"
        Me.cmdDescriptors.UseVisualStyleBackColor = True
        '
        'cmdAbout
        '
        Me.cmdAbout.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAbout.Location = New System.Drawing.Point(13, 19)
        Me.cmdAbout.Name = "cmdAbout"
        Me.cmdAbout.Size = New System.Drawing.Size(160, 75)
        Me.cmdAbout.TabIndex = 0
        Me.cmdAbout.Text = "About"
        Me.cmdAbout.UseVisualStyleBackColor = True
        '
        'frmPresenter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 540)
        Me.Controls.Add(Me.grpPresenter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPresenter"
        Me.Text = " Presenter"
        Me.grpPresenter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpPresenter As System.Windows.Forms.GroupBox
    Friend WithEvents cmdInside As System.Windows.Forms.Button
    Friend WithEvents cmdTableau As System.Windows.Forms.Button
    Friend WithEvents cmdDatabase As System.Windows.Forms.Button
    Friend WithEvents cmdDescriptors As System.Windows.Forms.Button
    Friend WithEvents cmdAbout As System.Windows.Forms.Button
    Friend WithEvents cmdMyScenario As System.Windows.Forms.Button
End Class
