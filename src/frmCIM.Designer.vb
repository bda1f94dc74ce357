<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCIM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCIM))
        Me.cboCol = New System.Windows.Forms.ComboBox
        Me.cboRow = New System.Windows.Forms.ComboBox
        Me.grdData = New System.Windows.Forms.DataGridView
        Me.lblCboRow = New System.Windows.Forms.Label
        Me.lblCboCol = New System.Windows.Forms.Label
        Me.lblRowVar1 = New System.Windows.Forms.Label
        Me.lblRowVar2 = New System.Windows.Forms.Label
        Me.lblRowVar3 = New System.Windows.Forms.Label
        Me.lblRowVar4 = New System.Windows.Forms.Label
        Me.lblRowVar5 = New System.Windows.Forms.Label
        Me.lblRowVar6 = New System.Windows.Forms.Label
        Me.lblRowVar7 = New System.Windows.Forms.Label
        Me.lblRowVar8 = New System.Windows.Forms.Label
        Me.lblRowVar9 = New System.Windows.Forms.Label
        Me.lblColVar1 = New System.Windows.Forms.Label
        Me.lblColVar2 = New System.Windows.Forms.Label
        Me.lblColVar3 = New System.Windows.Forms.Label
        Me.lblColVar4 = New System.Windows.Forms.Label
        Me.lblColVar5 = New System.Windows.Forms.Label
        Me.lblColVar6 = New System.Windows.Forms.Label
        Me.lblColVar7 = New System.Windows.Forms.Label
        Me.lblColVar8 = New System.Windows.Forms.Label
        Me.lblColVar9 = New System.Windows.Forms.Label
        Me.txtSector = New System.Windows.Forms.TextBox
        Me.lblSectorText = New System.Windows.Forms.Label
        Me.cmdPlus = New System.Windows.Forms.Button
        Me.cmdMinus = New System.Windows.Forms.Button
        Me.cmdNavL = New System.Windows.Forms.Button
        Me.cmdNavU = New System.Windows.Forms.Button
        Me.cmdNavR = New System.Windows.Forms.Button
        Me.cmdNavD = New System.Windows.Forms.Button
        Me.lblTitel1 = New System.Windows.Forms.Label
        Me.lblTitel2 = New System.Windows.Forms.Label
        Me.lblTitel3 = New System.Windows.Forms.Label
        Me.lblTitel4 = New System.Windows.Forms.Label
        Me.cmdDes = New System.Windows.Forms.Button
        Me.txtDesRow = New System.Windows.Forms.TextBox
        Me.txtDesCol = New System.Windows.Forms.TextBox
        Me.lblDesRow = New System.Windows.Forms.Label
        Me.lblDesCol = New System.Windows.Forms.Label
        Me.cmdNavi = New System.Windows.Forms.Button
        Me.cmdNavGU = New System.Windows.Forms.Button
        Me.cmdNavGD = New System.Windows.Forms.Button
        Me.cmdNavGL = New System.Windows.Forms.Button
        Me.cmdNavGR = New System.Windows.Forms.Button
        Me.lblQuota1 = New System.Windows.Forms.Label
        Me.lblQuota2 = New System.Windows.Forms.Label
        Me.lblQuota3 = New System.Windows.Forms.Label
        Me.lblRowVar0 = New System.Windows.Forms.Label
        Me.lblColVar0 = New System.Windows.Forms.Label
        Me.txtLong = New System.Windows.Forms.TextBox
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboCol
        '
        Me.cboCol.FormattingEnabled = True
        Me.cboCol.Location = New System.Drawing.Point(282, 135)
        Me.cboCol.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCol.Name = "cboCol"
        Me.cboCol.Size = New System.Drawing.Size(240, 24)
        Me.cboCol.TabIndex = 0
        '
        'cboRow
        '
        Me.cboRow.FormattingEnabled = True
        Me.cboRow.Location = New System.Drawing.Point(20, 135)
        Me.cboRow.Margin = New System.Windows.Forms.Padding(4)
        Me.cboRow.Name = "cboRow"
        Me.cboRow.Size = New System.Drawing.Size(240, 24)
        Me.cboRow.TabIndex = 1
        '
        'grdData
        '
        Me.grdData.AllowDrop = True
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.AllowUserToResizeColumns = False
        Me.grdData.AllowUserToResizeRows = False
        Me.grdData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdData.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdData.ColumnHeadersVisible = False
        Me.grdData.Location = New System.Drawing.Point(270, 409)
        Me.grdData.Margin = New System.Windows.Forms.Padding(4)
        Me.grdData.Name = "grdData"
        Me.grdData.RowHeadersVisible = False
        Me.grdData.RowTemplate.Height = 24
        Me.grdData.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdData.Size = New System.Drawing.Size(194, 167)
        Me.grdData.TabIndex = 2
        '
        'lblCboRow
        '
        Me.lblCboRow.AutoSize = True
        Me.lblCboRow.BackColor = System.Drawing.Color.LightGray
        Me.lblCboRow.Location = New System.Drawing.Point(19, 113)
        Me.lblCboRow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCboRow.Name = "lblCboRow"
        Me.lblCboRow.Size = New System.Drawing.Size(73, 17)
        Me.lblCboRow.TabIndex = 4
        Me.lblCboRow.Text = "Select row"
        '
        'lblCboCol
        '
        Me.lblCboCol.AutoSize = True
        Me.lblCboCol.BackColor = System.Drawing.Color.LightGray
        Me.lblCboCol.Location = New System.Drawing.Point(279, 114)
        Me.lblCboCol.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCboCol.Name = "lblCboCol"
        Me.lblCboCol.Size = New System.Drawing.Size(96, 17)
        Me.lblCboCol.TabIndex = 5
        Me.lblCboCol.Text = "Select column"
        '
        'lblRowVar1
        '
        Me.lblRowVar1.AutoEllipsis = True
        Me.lblRowVar1.AutoSize = True
        Me.lblRowVar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar1.Location = New System.Drawing.Point(214, 407)
        Me.lblRowVar1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar1.Name = "lblRowVar1"
        Me.lblRowVar1.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar1.TabIndex = 6
        Me.lblRowVar1.Text = "Label1"
        Me.lblRowVar1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar1.Visible = False
        '
        'lblRowVar2
        '
        Me.lblRowVar2.AutoEllipsis = True
        Me.lblRowVar2.AutoSize = True
        Me.lblRowVar2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar2.Location = New System.Drawing.Point(214, 445)
        Me.lblRowVar2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar2.Name = "lblRowVar2"
        Me.lblRowVar2.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar2.TabIndex = 7
        Me.lblRowVar2.Text = "Label2"
        Me.lblRowVar2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar2.Visible = False
        '
        'lblRowVar3
        '
        Me.lblRowVar3.AutoEllipsis = True
        Me.lblRowVar3.AutoSize = True
        Me.lblRowVar3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar3.Location = New System.Drawing.Point(214, 426)
        Me.lblRowVar3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar3.Name = "lblRowVar3"
        Me.lblRowVar3.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar3.TabIndex = 8
        Me.lblRowVar3.Text = "Label3"
        Me.lblRowVar3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar3.Visible = False
        '
        'lblRowVar4
        '
        Me.lblRowVar4.AutoEllipsis = True
        Me.lblRowVar4.AutoSize = True
        Me.lblRowVar4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar4.Location = New System.Drawing.Point(214, 464)
        Me.lblRowVar4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar4.Name = "lblRowVar4"
        Me.lblRowVar4.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar4.TabIndex = 9
        Me.lblRowVar4.Text = "Label4"
        Me.lblRowVar4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar4.Visible = False
        '
        'lblRowVar5
        '
        Me.lblRowVar5.AutoEllipsis = True
        Me.lblRowVar5.AutoSize = True
        Me.lblRowVar5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar5.Location = New System.Drawing.Point(214, 483)
        Me.lblRowVar5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar5.Name = "lblRowVar5"
        Me.lblRowVar5.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar5.TabIndex = 10
        Me.lblRowVar5.Text = "Label5"
        Me.lblRowVar5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar5.Visible = False
        '
        'lblRowVar6
        '
        Me.lblRowVar6.AutoEllipsis = True
        Me.lblRowVar6.AutoSize = True
        Me.lblRowVar6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar6.Location = New System.Drawing.Point(214, 501)
        Me.lblRowVar6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar6.Name = "lblRowVar6"
        Me.lblRowVar6.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar6.TabIndex = 11
        Me.lblRowVar6.Text = "Label6"
        Me.lblRowVar6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar6.Visible = False
        '
        'lblRowVar7
        '
        Me.lblRowVar7.AutoEllipsis = True
        Me.lblRowVar7.AutoSize = True
        Me.lblRowVar7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar7.Location = New System.Drawing.Point(214, 520)
        Me.lblRowVar7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar7.Name = "lblRowVar7"
        Me.lblRowVar7.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar7.TabIndex = 12
        Me.lblRowVar7.Text = "Label7"
        Me.lblRowVar7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar7.Visible = False
        '
        'lblRowVar8
        '
        Me.lblRowVar8.AutoEllipsis = True
        Me.lblRowVar8.AutoSize = True
        Me.lblRowVar8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar8.Location = New System.Drawing.Point(214, 538)
        Me.lblRowVar8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar8.Name = "lblRowVar8"
        Me.lblRowVar8.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar8.TabIndex = 13
        Me.lblRowVar8.Text = "Label8"
        Me.lblRowVar8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar8.Visible = False
        '
        'lblRowVar9
        '
        Me.lblRowVar9.AutoEllipsis = True
        Me.lblRowVar9.AutoSize = True
        Me.lblRowVar9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblRowVar9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar9.Location = New System.Drawing.Point(214, 557)
        Me.lblRowVar9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar9.Name = "lblRowVar9"
        Me.lblRowVar9.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar9.TabIndex = 14
        Me.lblRowVar9.Text = "Label9"
        Me.lblRowVar9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar9.Visible = False
        '
        'lblColVar1
        '
        Me.lblColVar1.AutoEllipsis = True
        Me.lblColVar1.AutoSize = True
        Me.lblColVar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar1.Location = New System.Drawing.Point(274, 218)
        Me.lblColVar1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar1.Name = "lblColVar1"
        Me.lblColVar1.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar1.TabIndex = 15
        Me.lblColVar1.Text = "Label1"
        Me.lblColVar1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar1.Visible = False
        '
        'lblColVar2
        '
        Me.lblColVar2.AutoEllipsis = True
        Me.lblColVar2.AutoSize = True
        Me.lblColVar2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar2.Location = New System.Drawing.Point(296, 238)
        Me.lblColVar2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar2.Name = "lblColVar2"
        Me.lblColVar2.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar2.TabIndex = 16
        Me.lblColVar2.Text = "Label2"
        Me.lblColVar2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar2.Visible = False
        '
        'lblColVar3
        '
        Me.lblColVar3.AutoEllipsis = True
        Me.lblColVar3.AutoSize = True
        Me.lblColVar3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar3.Location = New System.Drawing.Point(318, 258)
        Me.lblColVar3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar3.Name = "lblColVar3"
        Me.lblColVar3.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar3.TabIndex = 17
        Me.lblColVar3.Text = "Label3"
        Me.lblColVar3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar3.Visible = False
        '
        'lblColVar4
        '
        Me.lblColVar4.AutoEllipsis = True
        Me.lblColVar4.AutoSize = True
        Me.lblColVar4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar4.Location = New System.Drawing.Point(339, 277)
        Me.lblColVar4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar4.Name = "lblColVar4"
        Me.lblColVar4.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar4.TabIndex = 18
        Me.lblColVar4.Text = "Label4"
        Me.lblColVar4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar4.Visible = False
        '
        'lblColVar5
        '
        Me.lblColVar5.AutoEllipsis = True
        Me.lblColVar5.AutoSize = True
        Me.lblColVar5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar5.Location = New System.Drawing.Point(356, 297)
        Me.lblColVar5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar5.Name = "lblColVar5"
        Me.lblColVar5.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar5.TabIndex = 19
        Me.lblColVar5.Text = "Label5"
        Me.lblColVar5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar5.Visible = False
        '
        'lblColVar6
        '
        Me.lblColVar6.AutoEllipsis = True
        Me.lblColVar6.AutoSize = True
        Me.lblColVar6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar6.Location = New System.Drawing.Point(375, 317)
        Me.lblColVar6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar6.Name = "lblColVar6"
        Me.lblColVar6.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar6.TabIndex = 20
        Me.lblColVar6.Text = "Label6"
        Me.lblColVar6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar6.Visible = False
        '
        'lblColVar7
        '
        Me.lblColVar7.AutoEllipsis = True
        Me.lblColVar7.AutoSize = True
        Me.lblColVar7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar7.Location = New System.Drawing.Point(395, 337)
        Me.lblColVar7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar7.Name = "lblColVar7"
        Me.lblColVar7.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar7.TabIndex = 21
        Me.lblColVar7.Text = "Label7"
        Me.lblColVar7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar7.Visible = False
        '
        'lblColVar8
        '
        Me.lblColVar8.AutoEllipsis = True
        Me.lblColVar8.AutoSize = True
        Me.lblColVar8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar8.Location = New System.Drawing.Point(416, 356)
        Me.lblColVar8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar8.Name = "lblColVar8"
        Me.lblColVar8.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar8.TabIndex = 22
        Me.lblColVar8.Text = "Label8"
        Me.lblColVar8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar8.Visible = False
        '
        'lblColVar9
        '
        Me.lblColVar9.AutoEllipsis = True
        Me.lblColVar9.AutoSize = True
        Me.lblColVar9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblColVar9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar9.Location = New System.Drawing.Point(438, 376)
        Me.lblColVar9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar9.Name = "lblColVar9"
        Me.lblColVar9.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar9.TabIndex = 23
        Me.lblColVar9.Text = "Label9"
        Me.lblColVar9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColVar9.Visible = False
        '
        'txtSector
        '
        Me.txtSector.Location = New System.Drawing.Point(20, 639)
        Me.txtSector.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSector.Multiline = True
        Me.txtSector.Name = "txtSector"
        Me.txtSector.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSector.Size = New System.Drawing.Size(564, 93)
        Me.txtSector.TabIndex = 26
        '
        'lblSectorText
        '
        Me.lblSectorText.AutoSize = True
        Me.lblSectorText.BackColor = System.Drawing.Color.LightGray
        Me.lblSectorText.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSectorText.Location = New System.Drawing.Point(24, 618)
        Me.lblSectorText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSectorText.Name = "lblSectorText"
        Me.lblSectorText.Size = New System.Drawing.Size(85, 17)
        Me.lblSectorText.TabIndex = 29
        Me.lblSectorText.Text = "Explanation:"
        '
        'cmdPlus
        '
        Me.cmdPlus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlus.Location = New System.Drawing.Point(339, 597)
        Me.cmdPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPlus.Name = "cmdPlus"
        Me.cmdPlus.Size = New System.Drawing.Size(30, 27)
        Me.cmdPlus.TabIndex = 30
        Me.cmdPlus.Text = "+"
        Me.cmdPlus.UseVisualStyleBackColor = True
        '
        'cmdMinus
        '
        Me.cmdMinus.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMinus.Location = New System.Drawing.Point(392, 597)
        Me.cmdMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMinus.Name = "cmdMinus"
        Me.cmdMinus.Size = New System.Drawing.Size(30, 27)
        Me.cmdMinus.TabIndex = 31
        Me.cmdMinus.Text = "-"
        Me.cmdMinus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMinus.UseVisualStyleBackColor = True
        '
        'cmdNavL
        '
        Me.cmdNavL.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavL.Image = CType(resources.GetObject("cmdNavL.Image"), System.Drawing.Image)
        Me.cmdNavL.Location = New System.Drawing.Point(350, 166)
        Me.cmdNavL.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavL.Name = "cmdNavL"
        Me.cmdNavL.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavL.TabIndex = 32
        Me.cmdNavL.UseVisualStyleBackColor = True
        '
        'cmdNavU
        '
        Me.cmdNavU.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavU.Image = CType(resources.GetObject("cmdNavU.Image"), System.Drawing.Image)
        Me.cmdNavU.Location = New System.Drawing.Point(101, 165)
        Me.cmdNavU.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavU.Name = "cmdNavU"
        Me.cmdNavU.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavU.TabIndex = 33
        Me.cmdNavU.UseVisualStyleBackColor = True
        '
        'cmdNavR
        '
        Me.cmdNavR.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavR.Image = CType(resources.GetObject("cmdNavR.Image"), System.Drawing.Image)
        Me.cmdNavR.Location = New System.Drawing.Point(390, 166)
        Me.cmdNavR.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavR.Name = "cmdNavR"
        Me.cmdNavR.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavR.TabIndex = 34
        Me.cmdNavR.UseVisualStyleBackColor = True
        '
        'cmdNavD
        '
        Me.cmdNavD.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavD.Image = CType(resources.GetObject("cmdNavD.Image"), System.Drawing.Image)
        Me.cmdNavD.Location = New System.Drawing.Point(141, 165)
        Me.cmdNavD.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavD.Name = "cmdNavD"
        Me.cmdNavD.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavD.TabIndex = 35
        Me.cmdNavD.UseVisualStyleBackColor = True
        '
        'lblTitel1
        '
        Me.lblTitel1.AutoEllipsis = True
        Me.lblTitel1.BackColor = System.Drawing.Color.LightGray
        Me.lblTitel1.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel1.ForeColor = System.Drawing.Color.IndianRed
        Me.lblTitel1.Location = New System.Drawing.Point(20, 18)
        Me.lblTitel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitel1.Name = "lblTitel1"
        Me.lblTitel1.Size = New System.Drawing.Size(565, 18)
        Me.lblTitel1.TabIndex = 36
        Me.lblTitel1.Text = "Impact of"
        Me.lblTitel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitel2
        '
        Me.lblTitel2.AutoEllipsis = True
        Me.lblTitel2.BackColor = System.Drawing.Color.LightGray
        Me.lblTitel2.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel2.ForeColor = System.Drawing.Color.IndianRed
        Me.lblTitel2.Location = New System.Drawing.Point(20, 37)
        Me.lblTitel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitel2.Name = "lblTitel2"
        Me.lblTitel2.Size = New System.Drawing.Size(565, 18)
        Me.lblTitel2.TabIndex = 37
        Me.lblTitel2.Text = "Row"
        Me.lblTitel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitel3
        '
        Me.lblTitel3.AutoEllipsis = True
        Me.lblTitel3.BackColor = System.Drawing.Color.LightGray
        Me.lblTitel3.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel3.ForeColor = System.Drawing.Color.IndianRed
        Me.lblTitel3.Location = New System.Drawing.Point(20, 55)
        Me.lblTitel3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitel3.Name = "lblTitel3"
        Me.lblTitel3.Size = New System.Drawing.Size(565, 18)
        Me.lblTitel3.TabIndex = 38
        Me.lblTitel3.Text = "on"
        Me.lblTitel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitel4
        '
        Me.lblTitel4.AutoEllipsis = True
        Me.lblTitel4.BackColor = System.Drawing.Color.LightGray
        Me.lblTitel4.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel4.ForeColor = System.Drawing.Color.IndianRed
        Me.lblTitel4.Location = New System.Drawing.Point(20, 73)
        Me.lblTitel4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitel4.Name = "lblTitel4"
        Me.lblTitel4.Size = New System.Drawing.Size(565, 18)
        Me.lblTitel4.TabIndex = 39
        Me.lblTitel4.Text = "Column"
        Me.lblTitel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDes
        '
        Me.cmdDes.Location = New System.Drawing.Point(571, 371)
        Me.cmdDes.Name = "cmdDes"
        Me.cmdDes.Size = New System.Drawing.Size(20, 70)
        Me.cmdDes.TabIndex = 40
        Me.cmdDes.Text = ">"
        Me.cmdDes.UseVisualStyleBackColor = True
        '
        'txtDesRow
        '
        Me.txtDesRow.BackColor = System.Drawing.SystemColors.Info
        Me.txtDesRow.Location = New System.Drawing.Point(523, 238)
        Me.txtDesRow.Multiline = True
        Me.txtDesRow.Name = "txtDesRow"
        Me.txtDesRow.ReadOnly = True
        Me.txtDesRow.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesRow.Size = New System.Drawing.Size(69, 22)
        Me.txtDesRow.TabIndex = 44
        Me.txtDesRow.Visible = False
        '
        'txtDesCol
        '
        Me.txtDesCol.BackColor = System.Drawing.SystemColors.Info
        Me.txtDesCol.Location = New System.Drawing.Point(523, 266)
        Me.txtDesCol.Multiline = True
        Me.txtDesCol.Name = "txtDesCol"
        Me.txtDesCol.ReadOnly = True
        Me.txtDesCol.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesCol.Size = New System.Drawing.Size(69, 22)
        Me.txtDesCol.TabIndex = 45
        Me.txtDesCol.Visible = False
        '
        'lblDesRow
        '
        Me.lblDesRow.AutoEllipsis = True
        Me.lblDesRow.BackColor = System.Drawing.Color.LightGray
        Me.lblDesRow.Location = New System.Drawing.Point(520, 186)
        Me.lblDesRow.Name = "lblDesRow"
        Me.lblDesRow.Size = New System.Drawing.Size(72, 23)
        Me.lblDesRow.TabIndex = 46
        Me.lblDesRow.Text = "DesRow"
        Me.lblDesRow.Visible = False
        '
        'lblDesCol
        '
        Me.lblDesCol.AutoEllipsis = True
        Me.lblDesCol.BackColor = System.Drawing.Color.LightGray
        Me.lblDesCol.Location = New System.Drawing.Point(520, 207)
        Me.lblDesCol.Name = "lblDesCol"
        Me.lblDesCol.Size = New System.Drawing.Size(72, 23)
        Me.lblDesCol.TabIndex = 47
        Me.lblDesCol.Text = "DesCol"
        Me.lblDesCol.Visible = False
        '
        'cmdNavi
        '
        Me.cmdNavi.Location = New System.Drawing.Point(14, 371)
        Me.cmdNavi.Name = "cmdNavi"
        Me.cmdNavi.Size = New System.Drawing.Size(20, 70)
        Me.cmdNavi.TabIndex = 48
        Me.cmdNavi.Text = "<"
        Me.cmdNavi.UseVisualStyleBackColor = True
        '
        'cmdNavGU
        '
        Me.cmdNavGU.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavGU.Image = CType(resources.GetObject("cmdNavGU.Image"), System.Drawing.Image)
        Me.cmdNavGU.Location = New System.Drawing.Point(101, 201)
        Me.cmdNavGU.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavGU.Name = "cmdNavGU"
        Me.cmdNavGU.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavGU.TabIndex = 49
        Me.cmdNavGU.UseVisualStyleBackColor = True
        Me.cmdNavGU.Visible = False
        '
        'cmdNavGD
        '
        Me.cmdNavGD.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavGD.Image = CType(resources.GetObject("cmdNavGD.Image"), System.Drawing.Image)
        Me.cmdNavGD.Location = New System.Drawing.Point(141, 201)
        Me.cmdNavGD.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavGD.Name = "cmdNavGD"
        Me.cmdNavGD.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavGD.TabIndex = 50
        Me.cmdNavGD.UseVisualStyleBackColor = True
        Me.cmdNavGD.Visible = False
        '
        'cmdNavGL
        '
        Me.cmdNavGL.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavGL.Image = CType(resources.GetObject("cmdNavGL.Image"), System.Drawing.Image)
        Me.cmdNavGL.Location = New System.Drawing.Point(350, 201)
        Me.cmdNavGL.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavGL.Name = "cmdNavGL"
        Me.cmdNavGL.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavGL.TabIndex = 51
        Me.cmdNavGL.UseVisualStyleBackColor = True
        Me.cmdNavGL.Visible = False
        '
        'cmdNavGR
        '
        Me.cmdNavGR.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNavGR.Image = CType(resources.GetObject("cmdNavGR.Image"), System.Drawing.Image)
        Me.cmdNavGR.Location = New System.Drawing.Point(390, 201)
        Me.cmdNavGR.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNavGR.Name = "cmdNavGR"
        Me.cmdNavGR.Size = New System.Drawing.Size(30, 30)
        Me.cmdNavGR.TabIndex = 52
        Me.cmdNavGR.UseVisualStyleBackColor = True
        Me.cmdNavGR.Visible = False
        '
        'lblQuota1
        '
        Me.lblQuota1.AutoSize = True
        Me.lblQuota1.BackColor = System.Drawing.Color.LightGray
        Me.lblQuota1.Location = New System.Drawing.Point(16, 288)
        Me.lblQuota1.Name = "lblQuota1"
        Me.lblQuota1.Size = New System.Drawing.Size(55, 17)
        Me.lblQuota1.TabIndex = 53
        Me.lblQuota1.Text = "Quota1"
        Me.lblQuota1.Visible = False
        '
        'lblQuota2
        '
        Me.lblQuota2.AutoSize = True
        Me.lblQuota2.BackColor = System.Drawing.Color.LightGray
        Me.lblQuota2.Location = New System.Drawing.Point(16, 310)
        Me.lblQuota2.Name = "lblQuota2"
        Me.lblQuota2.Size = New System.Drawing.Size(55, 17)
        Me.lblQuota2.TabIndex = 54
        Me.lblQuota2.Text = "Quota2"
        Me.lblQuota2.Visible = False
        '
        'lblQuota3
        '
        Me.lblQuota3.AutoSize = True
        Me.lblQuota3.BackColor = System.Drawing.Color.LightGray
        Me.lblQuota3.Location = New System.Drawing.Point(16, 333)
        Me.lblQuota3.Name = "lblQuota3"
        Me.lblQuota3.Size = New System.Drawing.Size(55, 17)
        Me.lblQuota3.TabIndex = 55
        Me.lblQuota3.Text = "Quota3"
        Me.lblQuota3.Visible = False
        '
        'lblRowVar0
        '
        Me.lblRowVar0.AutoEllipsis = True
        Me.lblRowVar0.BackColor = System.Drawing.Color.DarkKhaki
        Me.lblRowVar0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRowVar0.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowVar0.ForeColor = System.Drawing.Color.Black
        Me.lblRowVar0.Location = New System.Drawing.Point(214, 388)
        Me.lblRowVar0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowVar0.Name = "lblRowVar0"
        Me.lblRowVar0.Size = New System.Drawing.Size(53, 19)
        Me.lblRowVar0.TabIndex = 56
        Me.lblRowVar0.Text = "Label0"
        Me.lblRowVar0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRowVar0.Visible = False
        '
        'lblColVar0
        '
        Me.lblColVar0.AutoEllipsis = True
        Me.lblColVar0.BackColor = System.Drawing.Color.DarkKhaki
        Me.lblColVar0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColVar0.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColVar0.ForeColor = System.Drawing.Color.Black
        Me.lblColVar0.Location = New System.Drawing.Point(223, 199)
        Me.lblColVar0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColVar0.Name = "lblColVar0"
        Me.lblColVar0.Size = New System.Drawing.Size(53, 19)
        Me.lblColVar0.TabIndex = 57
        Me.lblColVar0.Text = "Label0"
        Me.lblColVar0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLong
        '
        Me.txtLong.BackColor = System.Drawing.SystemColors.Info
        Me.txtLong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLong.Location = New System.Drawing.Point(117, 337)
        Me.txtLong.Multiline = True
        Me.txtLong.Name = "txtLong"
        Me.txtLong.ReadOnly = True
        Me.txtLong.Size = New System.Drawing.Size(62, 59)
        Me.txtLong.TabIndex = 58
        Me.txtLong.Visible = False
        '
        'frmCIM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 743)
        Me.Controls.Add(Me.txtLong)
        Me.Controls.Add(Me.lblColVar0)
        Me.Controls.Add(Me.lblRowVar0)
        Me.Controls.Add(Me.lblQuota3)
        Me.Controls.Add(Me.lblQuota2)
        Me.Controls.Add(Me.lblQuota1)
        Me.Controls.Add(Me.cmdNavGR)
        Me.Controls.Add(Me.cmdNavGL)
        Me.Controls.Add(Me.cmdNavGD)
        Me.Controls.Add(Me.cmdNavGU)
        Me.Controls.Add(Me.cmdNavi)
        Me.Controls.Add(Me.lblDesCol)
        Me.Controls.Add(Me.lblDesRow)
        Me.Controls.Add(Me.txtDesCol)
        Me.Controls.Add(Me.txtDesRow)
        Me.Controls.Add(Me.cmdDes)
        Me.Controls.Add(Me.lblTitel4)
        Me.Controls.Add(Me.lblTitel3)
        Me.Controls.Add(Me.lblTitel2)
        Me.Controls.Add(Me.lblTitel1)
        Me.Controls.Add(Me.cmdNavD)
        Me.Controls.Add(Me.cmdNavR)
        Me.Controls.Add(Me.cmdNavU)
        Me.Controls.Add(Me.cmdNavL)
        Me.Controls.Add(Me.cmdMinus)
        Me.Controls.Add(Me.cmdPlus)
        Me.Controls.Add(Me.lblSectorText)
        Me.Controls.Add(Me.txtSector)
        Me.Controls.Add(Me.lblColVar9)
        Me.Controls.Add(Me.lblColVar8)
        Me.Controls.Add(Me.lblColVar7)
        Me.Controls.Add(Me.lblColVar6)
        Me.Controls.Add(Me.lblColVar5)
        Me.Controls.Add(Me.lblColVar4)
        Me.Controls.Add(Me.lblColVar3)
        Me.Controls.Add(Me.lblColVar2)
        Me.Controls.Add(Me.lblColVar1)
        Me.Controls.Add(Me.lblRowVar9)
        Me.Controls.Add(Me.lblRowVar8)
        Me.Controls.Add(Me.lblRowVar7)
        Me.Controls.Add(Me.lblRowVar6)
        Me.Controls.Add(Me.lblRowVar5)
        Me.Controls.Add(Me.lblRowVar4)
        Me.Controls.Add(Me.lblRowVar3)
        Me.Controls.Add(Me.lblRowVar2)
        Me.Controls.Add(Me.lblRowVar1)
        Me.Controls.Add(Me.lblCboCol)
        Me.Controls.Add(Me.lblCboRow)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.cboRow)
        Me.Controls.Add(Me.cboCol)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCIM"
        Me.Text = " Edit sector"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboCol As System.Windows.Forms.ComboBox
    Friend WithEvents cboRow As System.Windows.Forms.ComboBox
    Friend WithEvents grdData As System.Windows.Forms.DataGridView
    Friend WithEvents lblCboRow As System.Windows.Forms.Label
    Friend WithEvents lblCboCol As System.Windows.Forms.Label
    Friend WithEvents lblRowVar1 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar2 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar3 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar4 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar5 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar6 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar7 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar8 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar9 As System.Windows.Forms.Label
    Friend WithEvents lblColVar1 As System.Windows.Forms.Label
    Friend WithEvents lblColVar2 As System.Windows.Forms.Label
    Friend WithEvents lblColVar3 As System.Windows.Forms.Label
    Friend WithEvents lblColVar4 As System.Windows.Forms.Label
    Friend WithEvents lblColVar5 As System.Windows.Forms.Label
    Friend WithEvents lblColVar6 As System.Windows.Forms.Label
    Friend WithEvents lblColVar7 As System.Windows.Forms.Label
    Friend WithEvents lblColVar8 As System.Windows.Forms.Label
    Friend WithEvents lblColVar9 As System.Windows.Forms.Label
    Friend WithEvents txtSector As System.Windows.Forms.TextBox
    Friend WithEvents lblSectorText As System.Windows.Forms.Label
    Friend WithEvents cmdPlus As System.Windows.Forms.Button
    Friend WithEvents cmdMinus As System.Windows.Forms.Button
    Friend WithEvents cmdNavL As System.Windows.Forms.Button
    Friend WithEvents cmdNavU As System.Windows.Forms.Button
    Friend WithEvents cmdNavR As System.Windows.Forms.Button
    Friend WithEvents cmdNavD As System.Windows.Forms.Button
    Friend WithEvents lblTitel1 As System.Windows.Forms.Label
    Friend WithEvents lblTitel2 As System.Windows.Forms.Label
    Friend WithEvents lblTitel3 As System.Windows.Forms.Label
    Friend WithEvents lblTitel4 As System.Windows.Forms.Label
    Friend WithEvents cmdDes As System.Windows.Forms.Button
    Friend WithEvents txtDesRow As System.Windows.Forms.TextBox
    Friend WithEvents txtDesCol As System.Windows.Forms.TextBox
    Friend WithEvents lblDesRow As System.Windows.Forms.Label
    Friend WithEvents lblDesCol As System.Windows.Forms.Label
    Friend WithEvents cmdNavi As System.Windows.Forms.Button
    Friend WithEvents cmdNavGU As System.Windows.Forms.Button
    Friend WithEvents cmdNavGD As System.Windows.Forms.Button
    Friend WithEvents cmdNavGL As System.Windows.Forms.Button
    Friend WithEvents cmdNavGR As System.Windows.Forms.Button
    Friend WithEvents lblQuota1 As System.Windows.Forms.Label
    Friend WithEvents lblQuota2 As System.Windows.Forms.Label
    Friend WithEvents lblQuota3 As System.Windows.Forms.Label
    Friend WithEvents lblRowVar0 As System.Windows.Forms.Label
    Friend WithEvents lblColVar0 As System.Windows.Forms.Label
    Friend WithEvents txtLong As System.Windows.Forms.TextBox
End Class
