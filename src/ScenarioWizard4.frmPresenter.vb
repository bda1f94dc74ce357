''' <summary>
''' Presents a loaded scenario model in one MDI child form that switches between six views chosen by
''' the menu buttons in grpPresenter: an about text, a descriptor list, a drawn database grid, an
''' HTML tableau, a list of scenario buttons and an interactive scenario board. The cmdIndex field
''' records the current view. Each menu handler first calls CheckOut, which hides or clears what the
''' old view showed, then builds its own view and sets cmdIndex. Load creates all labels, buttons,
''' text boxes and browsers once and hides them; the views only move, fill and show them. Grid and
''' arrows are drawn with CreateGraphics, so Paint draws them again, and the board keeps the chosen
''' variant of each descriptor in Scn and recomputes CIM sums after each change.
''' </summary>
Public Class frmPresenter
    Inherits System.Windows.Forms.Form

    Public lblTitel As Label     'Titel Label without Controls
    ''' <summary>
    ''' Scenario title shown by lblTitel. cmdScen_Click or cmdMyScenario_Click sets it before
    ''' CheckScenario reads it, and it is empty after Load.
    ''' </summary>
    Dim Titel As String
    ''' <summary>
    ''' False from the constructor until the end of Load, so Resize events raised before then skip
    ''' the bottom labels that Load has not created yet.
    ''' </summary>
    Dim Estab As Boolean
    ''' <summary>
    ''' Current view: 0 none, 1 About, 2 descriptor list, 3 database grid, 4 tableau, 5 scenario
    ''' buttons, 6 scenario board. CheckOut reads it to know what to hide, and the handlers shared
    ''' with Me.Click check it to ignore clicks meant for other views.
    ''' </summary>
    Dim cmdIndex As Integer
#Region "Presenter"
    Dim webAbout As WebBrowser
    Dim webDisplay As WebBrowser
    Public txtAbout As TextBox
    ''' <summary>
    ''' WT is the widest descriptor name in the grid, capped at 40% of the width. f is the grid's
    ''' font size and half its row pitch. s is reused, first for a text width and then for the
    ''' column pitch that Database_Click also divides by.
    ''' </summary>
    Dim WT, f, s As Integer      'Width Tableau; s=Size Circle
    Dim CurCol As Integer        'Current Column selected
    Dim CurRow As Integer        'Current Row selected
    ''' <summary>
    ''' Copy of Texte for the database view with line feeds turned into &lt;br&gt;, so the browser
    ''' shows the breaks. Index 0 in the second dimension holds the descriptor's own comment.
    ''' </summary>
    Dim Txt(,) As String
    ''' <summary>
    ''' Marks the grid cells that have a drawn node, so Database_Click only opens tables for those
    ''' cells.
    ''' </summary>
    Dim Node(,) As Boolean       'True if connection exists
    Public cmdScen() As Button
#End Region
#Region "Inside"
    Public lblBalance As Label     'Balance Label for Control
    ''' <summary>
    ''' Numerator factor in CheckScenario's shrink test. It starts at 50, the +/- labels change it
    ''' by 5, and CheckScenario lowers it by 5 whenever it does not shrink the board.
    ''' </summary>
    Dim ScaleFac As Integer     'Reduce Control, if necessary
    Public lblDes() As Label
    Public lblVar() As Label
    Public lblControl() As Label
    Public lblCheck As Label    'Control Check Label
    Public lblSave As Label     'Save Scenario Label
    Public lblStory As Label    'Story Label
    Public lblScalePlus As Label 'Scale Plus Label
    Public lblScaleMinus As Label 'Scale minus Label
    Public txtExplan As TextBox    'TextBox for Control Comment
#End Region
#Region "Control"
    ''' <summary>
    ''' Scn(i) is the variant number chosen for descriptor i, from 1 to ZusZahl(i). It indexes
    ''' ZusName, ZusColor and CIM everywhere on the board.
    ''' </summary>
    Dim Scn() As Integer        'TimeSeries for actual Scenario
    Dim PX(), PY() As Integer   ' Top left coordinate of Labels
    ''' <summary>
    ''' Centres lie 0.275 dx and 0.275 dy from the top left, the middle of a block 0.55 dx wide and
    ''' two 0.275 dy labels tall. PaintArrows and the balance label use them.
    ''' </summary>
    Dim PXC(), PYC() As Integer ' Center coordinates of Labels
    ''' <summary>
    ''' Pitch of the board's grid cells, set in CheckScenario; each block fills 0.55 of a cell in
    ''' both directions.
    ''' </summary>
    Dim dx, dy As Integer       ' Extension of the labels
    Dim FocusDes As Integer     ' Descriptor with focus
    ''' <summary>
    ''' When True, ConsCheck colours each variant label green or coral; when False, it resets them
    ''' to beige.
    ''' </summary>
    Dim CheckFlag As Boolean    ' Flag shows requested ConsCheck
    ''' <summary>
    ''' True while the board shows one descriptor in focus with arrows; Paint redraws the arrows
    ''' only then.
    ''' </summary>
    Dim FocusStatus As Boolean  ' True, if a label is selected
#End Region

    ''' <summary>
    ''' In the database view a click on the form is a click on the grid. lblDes_Click and
    ''' lblControl_Click also handle Me.Click and ignore it outside their own views.
    ''' </summary>
    Private Sub frmPresenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        If cmdIndex = 3 Then Database_Click()
    End Sub

    Private Sub frmPresenter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Verhindert Überlauf-Error ab 100 Szenarien
        Dim ModVar As Integer = DesZahl
        ' At least 9 entries because the descriptor view reuses lblVar(1..n) as preview rows for
        ' one descriptor's variants, not only as one label per descriptor.
        If ModVar < 9 Then ModVar = 9                    ' !!!! Eviction (see below)!!!!
        ReDim lblDes(DesZahl)
        ReDim lblVar(ModVar)
        ReDim lblControl(DesZahl)
        ' Leaves room for up to 100 scenarios saved later. lblSave_Click refuses once there are
        ' 100, so cmdScen(SznZahl) stays inside the array.
        ReDim cmdScen(SznZahl + 100)
        Dim i, j, BS, c, l As Integer
        '---- Maximum Form -----
        Me.Text = X_Pres_Titel
        Me.BackColor = Color.LightGray
        Me.WindowState = FormWindowState.Normal
        Me.Left = 0
        Me.Top = 0
        ' Sized from frmMain, which the constructor makes the MDI parent, minus margins.
        Me.Height = frmMain.Height - 120
        Me.Width = frmMain.Width - 80
        '----GroupBox and Menu Controls ---
        cmdAbout.Text = X_PresMenuAbout
        cmdDescriptors.Text = X_PresMenuDes
        cmdDatabase.Text = X_PresMenuData
        cmdTableau.Text = X_PresMenuTab
        cmdInside.Text = X_PresMenuInside
        cmdMyScenario.Text = X_PresMenuMy
        '---------------Presenter----------------
        lblTitel = New Label()
        With lblTitel
            .Parent = Me
            .Font = New System.Drawing.Font("Arial", Int(1.3 * SGrad), FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .BackColor = Color.DarkKhaki
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .Top = 25
            .Visible = False
            .AutoSize = True
            ' GDI+ measuring sizes the label to a full line of its font; Mono's default measuring
            ' makes it shorter than one line, and then draws no text.
            .UseCompatibleTextRendering = True
        End With
        webAbout = New WebBrowser()
        With webAbout
            .Parent = Me
            .Visible = False
        End With
        txtAbout = New TextBox()
        With txtAbout
            .Parent = Me
            .Font = New System.Drawing.Font("Arial", SGrad, Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            .ReadOnly = True
            .BackColor = Color.White
            .AutoSize = False
            .Multiline = True
            .WordWrap = True
            .ScrollBars = ScrollBars.Vertical
            .Left = 250
            .Width = Me.Width - 300
            .Top = 70
            .Height = Me.Height - 200
            .Visible = False
        End With
        webDisplay = New WebBrowser()       ' Database
        With webDisplay
            .Parent = Me
            .Left = 400
            .Width = Me.Width - .Left - 100
            .Visible = False
        End With
        ' BS holds a letter code for repeated titles: 96 means no suffix, and 97 onward is Chr
        ' 'a', 'b' and so on.
        BS = 96
        For c = 1 To SznZahl
            cmdScen(c) = New Button()
            With cmdScen(c)
                .Parent = Me                  '(not default me.Form)
                .Parent.Controls.Add(cmdScen(c))
                .AutoSize = True
                .TabIndex = c
                .Font = New System.Drawing.Font("Arial", Int(1.25 * SGrad), Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                ' Equal non-empty titles in a row get letters in order. For titles A, A, A, B:
                ' button 1 starts the run below and gets 'A (a)', button 2 gets 'A (b)', button 3
                ' 'A (c)', and B resets to 96 and gets no suffix.
                If c > 1 And SznTitel(c) = SznTitel(c - 1) And SznTitel(c) <> "" Then 'define possible Alfabet
                    BS = BS + 1
                Else
                    BS = 96
                End If
                ' Starts a run at 'a' on its first member, which the test above left at 96.
                If c < SznZahl And SznTitel(c) = SznTitel(c + 1) And SznTitel(c) <> "" And BS = 96 Then
                    BS = 97
                End If
                If SznTitel(c) <> "" Then
                    .Text = SznTitel(c)
                Else
                    ' Untitled scenarios are named by their index; Str puts a leading space before
                    ' a positive number.
                    .Text = "No." & Str(c)
                End If
                ' Only 26 letters exist. From the 27th equal title on, the code is above 122 and
                ' no suffix is added.
                If BS > 96 And BS < 123 Then
                    .Text = .Text & " (" & Chr(BS) & ")"
                End If
                '--------Control Labels--------
                AddHandler .Click, AddressOf cmdScen_Click
                .Visible = False
            End With
        Next
        lblCheck = New Label()
        With lblCheck
            .Parent = Me
            .BackColor = Color.DarkSlateGray
            .ForeColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = True
            .UseCompatibleTextRendering = True
            .Text = X_PresConsCheck1
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            ' Bottom row of the scenario board: Check, Save and Story sit 25 px above the client
            ' bottom, and Resize keeps them there.
            .Top = Me.ClientRectangle.Height - .Height - 25
            AddHandler .Click, AddressOf lblCheck_Click
            .Visible = False
        End With
        lblSave = New Label()
        With lblSave
            .Parent = Me
            .BackColor = Color.DarkSlateGray
            .ForeColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            ' Save and Story copy the size of the auto-sized Check label, so the bottom buttons
            ' match.
            .Width = lblCheck.Width
            .Height = lblCheck.Height
            .Text = X_PresSave
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .Top = Me.ClientRectangle.Height - .Height - 25
            AddHandler .Click, AddressOf lblSave_Click
            .Visible = False
        End With
        lblStory = New Label()
        With lblStory
            .Parent = Me
            .BackColor = Color.DarkSlateGray
            .ForeColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Text = "Story"
            .Width = lblCheck.Width
            .Height = lblCheck.Height
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .Top = Me.ClientRectangle.Height - .Height - 25
            AddHandler .Click, AddressOf lblStory_Click
            .Visible = False
        End With
        lblScalePlus = New Label()
        With lblScalePlus
            .Parent = Me
            .BackColor = Color.DarkSlateGray
            .ForeColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = True
            .UseCompatibleTextRendering = True
            .Text = "+"
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            ' The + label ends 5 px left of the - label: its right edge is at Width - w - 40, and
            ' the minus starts at Width - w - 35.
            .Left = Me.Width - 2 * .Width - 40
            .Top = Me.ClientRectangle.Height - lblCheck.Height - 25
            AddHandler .Click, AddressOf lblScalePlus_Click
            .Visible = False
        End With
        lblScaleMinus = New Label()
        With lblScaleMinus
            .Parent = Me
            .BackColor = Color.DarkSlateGray
            .ForeColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = False
            .Width = lblScalePlus.Width
            .Height = lblScalePlus.Height
            .Text = "-"
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .Left = Me.Width - .Width - 35
            .Top = Me.ClientRectangle.Height - lblCheck.Height - 25
            AddHandler .Click, AddressOf lblScaleMinus_Click
            .Visible = False
        End With
        lblBalance = New Label()
        With lblBalance
            .Parent = Me           ' = Form (not frmMain)
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .AutoSize = True
            .UseCompatibleTextRendering = True
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .BackColor = Color.DarkBlue
            .ForeColor = Color.White
            ' Clicks act only in the descriptor view (see lblBalance_Click). On the board the
            ' label only shows the sum that PaintArrows writes.
            AddHandler .Click, AddressOf lblBalance_Click
            .Visible = False
        End With
        txtExplan = New TextBox()
        With txtExplan
            .Parent = Me
            .Multiline = True
            .ScrollBars = ScrollBars.Vertical
            .WordWrap = True
            .ReadOnly = True
            .BackColor = Color.White
            .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            ' Height is a third of the form; width and position are set when lblBalance_Click
            ' shows it.
            .Height = Me.Height \ 3
            .Visible = False
        End With
        For c = 1 To DesZahl
            lblDes(c) = New Label()
            With lblDes(c)
                .Parent = Me
                .BorderStyle = BorderStyle.FixedSingle
                .AutoSize = False
                .UseCompatibleTextRendering = True
                .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                ' Clicks on descriptor labels go to a handler that finds the block from the mouse
                ' position, not from the sender.
                AddHandler .Click, AddressOf lblDes_Click
                .Visible = False
            End With
        Next
        For c = 1 To ModVar
            lblVar(c) = New Label()
            With lblVar(c)
                .Parent = Me
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.Beige
                .AutoSize = False
                .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                ' Variant labels share the descriptor handler, so a click on either half of a
                ' block cycles that descriptor's variant.
                AddHandler .Click, AddressOf lblDes_Click
                .Visible = False
            End With
        Next
        '----------Control---------
        For i = 1 To DesZahl
            lblControl(i) = New Label()
            With lblControl(i)
                .Parent = Me
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.DarkCyan
                .ForeColor = Color.White
                .AutoSize = True
                .UseCompatibleTextRendering = True
                .TextAlign = ContentAlignment.MiddleCenter
                .Font = New System.Drawing.Font("Arial", SGrad, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                ' Control labels show '+', ' - ', '?' or 'X', and lblControl_Click branches on
                ' that text.
                AddHandler .Click, AddressOf lblControl_Click
                .Visible = False
            End With
        Next

        '-----------Place Form  Controls--------
        grpPresenter.Left = 10
        grpPresenter.Top = 10
        grpPresenter.Height = Me.ClientRectangle.Height - 20
        c = cmdAbout.Height
        ' Six buttons with seven equal gaps over the group height. Example: height 700 and buttons
        ' 30 high give (700 - 180) \ 7 = 74, so the tops are 74, 178, 282, 386, 490 and 594.
        BS = (grpPresenter.Height - 6 * c) \ 7
        cmdAbout.Top = BS
        cmdDescriptors.Top = 2 * BS + c
        cmdDatabase.Top = 3 * BS + 2 * c
        cmdTableau.Top = 4 * BS + 3 * c
        cmdInside.Top = 5 * BS + 4 * c
        cmdMyScenario.Top = 6 * BS + 5 * c
        grpPresenter.Visible = True

        ' Texte(0, 0) is the About text; without it the menu entry is greyed out.
        If Texte(0, 0) = "" Then                 'disable "About" if it doesn't exist
            cmdAbout.Enabled = False
            cmdAbout.BackColor = Color.Gray
        End If
        ' The tableau and the button list need at least one and at most 50 scenarios.
        If SznZahl = 0 Or SznZahl > 50 Then
            If SznZahl > 50 Then MsgBox("Max. 50 scenarios")
            cmdTableau.Enabled = False
            cmdInside.Enabled = False
            cmdTableau.BackColor = Color.Gray
            cmdInside.BackColor = Color.Gray
        End If
        Me.VScroll = True
        ' From here on, Resize may move the bottom labels and resize the About controls.
        Estab = True
        cmdIndex = 0
        ScaleFac = 50
        Titel = ""
    End Sub

    Private Sub cmdAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbout.Click
        CheckOut()
        txtAbout.Width = Me.Width - 300
        ' Text that starts with exactly lowercase '<html>' is rendered in the browser, like the
        ' tableau. Any other text, including empty text, goes to the read-only text box.
        If Mid$(Texte(0, 0), 1, 6) = "<html>" Then      'corresponds to Tableau
            With webAbout
                .Left = 250
                .Width = Me.Width - 300
                .Top = 70
                .Height = Me.Height - 200
                .Visible = True
                .DocumentText = Texte(0, 0)
            End With
        Else
            With txtAbout
                .Visible = True
                .Text = Texte(0, 0)
            End With
        End If
        cmdIndex = 1
    End Sub

    Private Sub cmdDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDatabase.Click
        Dim i, k As Integer
        CheckOut()
        ' Rows start at 1 and columns at 0. Column 0 keeps the descriptor's own comment, shown
        ' beside its name; columns from 1 on hold the pair comments shown for a node.
        ReDim Txt(DesZahl, DesZahl)
        For i = 1 To DesZahl                        'nl to br for viewable lines
            For k = 0 To DesZahl
                Txt(i, k) = Replace(Texte(i, k), Chr(10), "<br>")
            Next
        Next
        ' Row and column 0 match no cell, so no node is drawn yellow.
        CurRow = 0      'no initial Cell
        CurCol = 0
        PaintDatabase()
    End Sub

    ''' <summary>
    ''' Draws the database grid straight onto the form: descriptor names down the left, short names
    ''' across the top, a node for each descriptor pair that has CIM data or a comment, and a legend
    ''' of three entries below. Paint calls it again while cmdIndex is 3 because the drawing is not
    ''' kept.
    ''' </summary>
    Private Sub PaintDatabase()
        Dim Pen1 As New System.Drawing.Pen(Color.Black)   'for surrounding rectangle and Grid Lines
        Dim Pen3 As New Pen(Color.Black)                 'for Grid Lines
        Dim Brush As Brush
        Dim B As Boolean
        ' Rebuilt on each paint so it matches the nodes just drawn.
        ReDim Node(DesZahl, DesZahl)
        Dim Image As Graphics = Me.CreateGraphics
        Dim i, j, k2, k3, NS, Rad, BS As Integer
        Image.Clear(Color.LightGray)

        ' Font size and half the row pitch come from the client height, capped at SGrad. Example:
        ' client height 800 and 20 descriptors give Int(14.8) = 14, reduced further if SGrad is
        ' smaller.
        f = Int(0.37 * Me.ClientRectangle.Height / DesZahl) 'Row Height
        If f > SGrad Then f = SGrad
        Dim font As New System.Drawing.Font("Arial", f, Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        WT = 0                              'Width for Rowboxes
        Dim TW As Integer = grpPresenter.Left + grpPresenter.Width + 10     'Tableau Start
        For i = 1 To DesZahl                'Descriptors
            ' Row i's name is drawn at y = 60 + 2f(i - 1). Its grid line and nodes lie at y = 60 +
            ' 2fi - f, one font size lower.
            Image.DrawString(DesName(i), font, Brushes.Black, TW, 60 + 2 * f * (i - 1))
            s = Image.MeasureString(DesName(i), font).Width  'width of Descriptor String
            If s > WT Then WT = s   'Determination of the WT
        Next
        If WT > 0.4 * (Me.Width - 200) Then WT = 0.4 * (Me.Width - 200) 'max 40% of Screen
        'Delete Screen Label right of Tableau
        Brush = Brushes.LightGray
        ' Paints over any part of long names that runs past the name column, from 200 + WT + 5 to
        ' the right edge.
        Image.FillRectangle(Brush, 200 + WT + 5, 0, Me.Width - WT, Me.Height)
        ' Column pitch splits the width left after the name column and about 280 px of margins
        ' among all descriptors.
        s = (Me.Width - WT - 280) / DesZahl     'Column width
        For i = 1 To DesZahl                    'x-axis + Descriptors
            Image.DrawString(DesNameK(i), font, Brushes.Black, 210 + WT + s \ 2 + s * (i - 1), 10)
        Next
        ' The horizontal lines run to just past the last column; the vertical ones run from y 50
        ' to the last row line.
        NS = 230 + WT - s \ 2 + s * DesZahl + f
        For i = 1 To DesZahl                    'Columns (Grid Lines)
            Image.DrawLine(Pen3, 200 + WT + s \ 2, 60 + 2 * f * i - f, NS, 60 + 2 * f * i - f)
        Next
        NS = 60 + 2 * f * DesZahl - f
        For i = 1 To DesZahl                    'Rows (Grid Lines)
            Image.DrawLine(Pen3, 210 + WT + s \ 2 + s * (i - 1) + f, 50, 210 + WT + s \ 2 + s * (i - 1) + f, NS)
        Next
        For i = 1 To DesZahl
            For j = 1 To DesZahl
                B = False               'initilization
                ' B becomes True when any variant pair of descriptors i and j has a non-zero CIM
                ' entry.
                For k2 = 1 To ZusZahl(i)
                    For k3 = 1 To ZusZahl(j)
                        If CIM(i, k2, j, k3) <> 0 Then B = True
                    Next
                Next
                NS = Int(1.5 * f)       'Node Size of Basic Data
                Brush = Brushes.Black
                If B Or Texte(i, j) <> "" Then    'Out + In Level Background
                    ' Node centre is x = 210 + WT + s\2 + s(j - 1) + f, y = 60 + 2fi - f. The
                    ' black disc is 1.5f wide, and the coloured disc inside it is 0.8 of that.
                    Image.FillEllipse(Brush, 210 + WT + s \ 2 + s * (j - 1) + f - NS \ 2, 60 + 2 * f * i - f - NS \ 2, NS, NS)
                End If
                NS = Int(0.8 * NS)       'Node Size of Data
                ' Inner colour: light blue for CIM data only, white for a comment only, indian red
                ' for both. Yellow overrides any of them for the selected cell.
                If B And Texte(i, j) = "" Then Brush = Brushes.LightBlue    'Basic Data
                If Not B And Texte(i, j) <> "" Then Brush = Brushes.White 'Data any no Basic Data
                If B And Texte(i, j) <> "" Then Brush = Brushes.IndianRed   'Data and Basic Data
                If i = CurRow And j = CurCol Then Brush = Brushes.Yellow   'Selected Field
                If B Or Texte(i, j) <> "" Then  'no basic Data without data
                    Image.FillEllipse(Brush, 210 + WT + s \ 2 + s * (j - 1) + f - NS \ 2, 60 + 2 * f * i - f - NS \ 2, NS, NS)
                End If
                If B Or Texte(i, j) <> "" Then   'Determination of possible Nodes
                    Node(i, j) = True
                Else
                    Node(i, j) = False
                End If
            Next
        Next
        ' Legend below the last row: three black discs 2f apart, filled white, light blue and
        ' indian red, labelled X_PresData1 to 3.
        NS = Int(1.5 * f)      'Legend Node Sizes
        Rad = 30
        j = 40 + 2 * f * DesZahl + 3 * Int(1.5 * f) - NS \ 2
        Brush = Brushes.Black      'Basic Data
        Image.FillEllipse(Brush, TW, j, NS, NS)
        Image.FillEllipse(Brush, TW, j + 2 * f, NS, NS)
        Image.FillEllipse(Brush, TW, j + 4 * f, NS, NS)
        NS = Int(0.8 * NS)                  'Data Node Size
        Brush = Brushes.White
        Image.FillEllipse(Brush, TW, j, NS, NS)
        Brush = Brushes.LightBlue
        Image.FillEllipse(Brush, TW, j + 2 * f, NS, NS)
        Brush = Brushes.IndianRed
        Image.FillEllipse(Brush, TW, j + 4 * f, NS, NS)
        'Legend Font
        BS = Int(0.8 * f)
        font = New System.Drawing.Font("Arial", BS, Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Image.DrawString(X_PresData1, font, Brushes.Black, TW + 10 + NS, j)
        Image.DrawString(X_PresData2, font, Brushes.Black, TW + 10 + NS, j + 2 * f)
        Image.DrawString(X_PresData3, font, Brushes.Black, TW + 10 + NS, j + 4 * f)

        cmdIndex = 3
    End Sub

    ''' <summary>
    ''' Handles a click in the database view from the mouse position. A click on a row name shows
    ''' that descriptor's comment, and a click near a node shows its CIM table and pair comment in
    ''' webDisplay. The grid is then redrawn to highlight the clicked cell.
    ''' </summary>
    Private Sub Database_Click()
        Dim Szen, I, J, InBG As Integer
        Dim S1, S2 As String
        Dim mSize, NCol, NRow, MY, PColor, NS, k As Integer
        Dim ST As String
        Dim T As New Point      'Actual Mousepointer position
        T = Me.PointToClient(MousePosition)
        NCol = T.X
        T = Me.PointToClient(MousePosition)
        MY = T.Y
        webDisplay.Visible = False
        'below $WT+200 Comment Level
        mSize = Int(0.2 * SGrad)             ' Font Size HTML
        If mSize < 1 Then mSize = 1
        If mSize > 7 Then mSize = 7          ' Max. HTML Font Size
        ST = Str(mSize)
        ' The name column is x from 200 to 200 + WT.
        If 200 < NCol And NCol < (WT + 200) Then   'if not In Level
            ' Rows are 2f high from y 60. Example: f 10 and y 95 give Int(1 + 35 / 20) = Int(2.75)
            ' = 2.
            NRow = Int(1 + (MY - 60) / (2 * f))
            If 1 <= NRow And NRow <= DesZahl Then       'if in red Box
                webDisplay.Top = 90 + 2 * f * DesZahl   '(+1 Line)
                webDisplay.Height = Math.Min(300, Me.ClientRectangle.Height - webDisplay.Top - 10)
                webDisplay.Width = Me.Width - webDisplay.Left - 50
                webDisplay.Visible = True
                webDisplay.DocumentText = "<font face='Arial' size='" & ST & "'><b>" & DesName(NRow) & ":</b><br>" & Txt(NRow, 0) & "</font>"
            End If
        End If
        'Below Black/Blue/red Box
        If NCol > (WT + 200) And MY > 60 Then
            NRow = Int(1 + (MY - 60) / (2 * f))
            ' Columns are s wide and centred on the nodes. Example: WT 100, s 40, f 10 put node 2
            ' at x 380, and (380 - 320) / 40 + 1 = 2.5 gives column 2, as does any x from 360 to
            ' 399.
            Szen = Int(1 + (NCol - 210 - WT - f) / s)
            ' A click below the grid leaves the view as it is, without repainting.
            If NRow > DesZahl Then Exit Sub
            If 1 <= NRow And 1 <= Szen And NRow <= DesZahl And Szen <= DesZahl Then
                ' Only cells that PaintDatabase marked open a table; other clicks still move the
                ' highlight.
                If Node(NRow, Szen) Then                'only if possible Node
                    webDisplay.Visible = True
                    ' Builds one HTML table: the target descriptor's variants as a staircase
                    ' header, then one row per source variant with one bordered cell per target
                    ' variant.
                    S1 = "<font face='Arial' size='" & ST & "'><b>" & DesName(NRow) & " => " & DesName(Szen) & ":</b><br>"
                    S1 = S1 & "<table cellpadding=10>"                                              'Comment
                    S1 = S1 & "<tr><td><center><table><colgroup><col>"
                    For J = 1 To ZusZahl(Szen)
                        S1 = S1 & "<col width=25>"
                    Next
                    S1 = S1 & "<col width=300></colgroup>"
                    S1 = S1 & "<tr><td></td><td colspan=" & Str(ZusZahl(Szen) + 1) & "><b><font size='" & ST & "'>" & DesName(Szen) & ":</font></b></td></tr>"
                    For J = 1 To ZusZahl(Szen)     'Top descriptor and Foot
                        S1 = S1 & "<tr>"
                        ' Header row J has J cells, each from the second on holding a '|', then
                        ' the variant name spanning the rest. J cells plus ZusZahl(Szen) + 2 - J
                        ' spanned columns always make ZusZahl(Szen) + 2. The last header row's
                        ' first cell names the source descriptor.
                        For I = 1 To J
                            If J = ZusZahl(Szen) And I = 1 Then
                                S1 = S1 & "<td><b><font size='" & ST & "'>" & DesName(NRow) & ":</font></b>"
                            Else
                                S1 = S1 & "<td align=center><font size='" & ST & "'>"
                            End If
                            If I > 1 Then S1 = S1 & "|"      '|  = bottom or top
                            S1 = S1 & "</font></td>"
                        Next
                        S1 = S1 & "<td colspan=" & Str(ZusZahl(Szen) + 2 - J) & "><font size='" & ST & "'>"
                        S1 = S1 & ZusName(Szen, J) & "</font></td></tr>"
                    Next
                    For J = 1 To ZusZahl(NRow)                                 'Data
                        S1 = S1 & "<tr><td><font size='" & ST & "'>" & ZusName(NRow, J) & "</font></td>"              'Left End
                        For I = 1 To ZusZahl(Szen)
                            S1 = S1 & "<td style='border:solid windowtext .5pt' align='center'><font size='" & ST & "'>"
                            If CIM(NRow, J, Szen, I) = 0 Then 'No data
                                S1 = S1 & "&nbsp;"
                            Else 'Data
                                ' With NumberFlag, the value is printed as a number. Otherwise its
                                ' size becomes that many '+' or '-' signs, so -2 shows as '--'.
                                If NumberFlag Then
                                    S2 = Str(CIM(NRow, J, Szen, I))
                                Else
                                    S2 = ""
                                End If
                                If NumberFlag = False And CIM(NRow, J, Szen, I) > 0 Then S2 = StrDup(Math.Abs(CIM(NRow, J, Szen, I)), "+")
                                If NumberFlag = False And CIM(NRow, J, Szen, I) < 0 Then S2 = StrDup(Math.Abs(CIM(NRow, J, Szen, I)), "-")
                                S1 = S1 & S2                       '+2/-2/2/-2 for comment
                            End If 'Data
                            S1 = S1 & "</font></td>"
                        Next
                        S1 = S1 & "<td></td></tr>"
                    Next
                    ' The pair comment follows the table, and the outer font tag closes after it.
                    S1 = S1 & "</table><br></center></td></tr></table>" & Txt(NRow, Szen)
                    webDisplay.DocumentText = S1 & "</font>"
                End If
            End If
        End If
        ' Set even for clicks outside the grid. A column of 0 from a click on a name then matches
        ' no node.
        CurRow = NRow
        CurCol = Szen
        PaintDatabase()
    End Sub

    ''' <summary>
    ''' Lists the scenario buttons in one centred column. All get the width of the widest auto-sized
    ''' button, capped to the free width SW, and the height of the first. They are spaced 1.5 button
    ''' heights apart from y 40, with scrolling for long lists.
    ''' </summary>
    Private Sub cmdInside_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInside.Click
        Dim WB, SW, BH, i As Integer
        CheckOut()
        BH = cmdScen(1).Height
        Dim ButtonLeft As Integer = grpPresenter.Left + grpPresenter.Width + 20   'x-coordinate of Buttons
        SW = Me.Width - ButtonLeft - 20 - BH
        WB = 0
        For i = 1 To SznZahl       'Determination of Max-Buttonwidth
            If cmdScen(i).Width > WB Then WB = cmdScen(i).Width
        Next
        If WB > SW Then WB = SW   'Adjustment to remainder
        For i = 1 To SznZahl
            With cmdScen(i)         'Table centered
                .AutoSize = False
                .Width = WB
                .Height = BH
                .Left = ButtonLeft + (SW - WB) \ 2
                .Top = 40 + 1.5 * BH * (i - 1)
                .Visible = True
            End With
        Next
        AutoScroll = True 'Activate the scrolling
        cmdIndex = 5
    End Sub

    Private Sub cmdScen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i, K As Integer
        Dim B As Button = CType(sender, Button)
        K = -1
        ReDim Scn(DesZahl)
        ' Finds the pressed button by reference; its index is the scenario number in SznList and
        ' SznTitel.
        For i = LBound(cmdScen) To UBound(cmdScen)    'Identification of the scenario
            If cmdScen(i) Is B Then
                K = i
                Exit For
            End If
        Next i
        For i = 1 To DesZahl
            ' SznList stores each variant as one digit after one separator character, as
            ' lblSave_Click writes it with Str. For ' 2 1 3', descriptor 2 reads the character at
            ' position 4, giving 1.
            Scn(i) = Val(Mid$(SznList(K), 2 * i, 1))  'Transfer the series to Array Scn
        Next
        ' The buttons are hidden here because cmdIndex becomes 6 before CheckOut runs inside
        ' CheckScenario, so CheckOut will not hide them.
        For i = 1 To SznZahl
            cmdScen(i).Visible = False
        Next i
        cmdIndex = 6
        Titel = cmdScen(K).Text
        CheckScenario()
    End Sub

    Private Sub cmdMyScenario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMyScenario.Click
        Dim i As Integer
        ReDim Scn(DesZahl)
        CheckOut()
        For i = 1 To DesZahl
            ' Starts from the first variant of every descriptor.
            Scn(i) = 1
        Next
        cmdIndex = 6
        Titel = "My Scenario"
        CheckScenario()
    End Sub

    ''' <summary>
    ''' Lays out the scenario board: one block per descriptor in a near-square grid, the name above
    ''' the chosen variant with a control label at its top right, plus the title and the bottom
    ''' buttons. Callers set Scn, Titel and cmdIndex = 6 first, and the +/- labels call it again to
    ''' rescale.
    ''' </summary>
    Public Sub CheckScenario()
        Dim Col, NCol, NRow, Row, NS, NW2, B, Szen, i, j, c As Integer
        Dim B1 As Boolean
        Dim Image As Graphics
        Dim font As Font
        Dim mSize, mSizeX As Single
        ReDim PX(DesZahl), PY(DesZahl), PXC(DesZahl), PYC(DesZahl)
        ' With cmdIndex already 6, this clears the previous board's drawing and labels before the
        ' new layout.
        CheckOut()
        Szen = grpPresenter.Left + grpPresenter.Width + 20      'Left x-Coordinate
        ' NRow is the number of blocks per line, the square root rounded up; NCol is the number of
        ' lines, also rounded up. Example: 10 descriptors give NRow 4 and NCol Int(2.5) = 2,
        ' raised to 3.
        NRow = Int(Math.Sqrt(DesZahl))                          '"Square"
        If NRow * NRow < DesZahl Then NRow = NRow + 1
        NCol = Int(DesZahl / NRow)
        If NCol * NRow < DesZahl Then NCol = NCol + 1
        ' The width is split among NRow cells. The height is split over NCol - 0.45 cells because
        ' the last line's block only takes 0.55 of a cell, so the grid ends at the bottom of the
        ' free space.
        dx = Int((Me.Width - 230) / NRow)                       'width of a Field
        dy = Int((Me.ClientRectangle.Height - 100 - lblTitel.Height - lblCheck.Height) / (NCol - 0.45))         'height of a Field
        Image = Me.CreateGraphics
        font = New Font("Arial", SGrad, Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' NW2 becomes the width in pixels of the widest descriptor or variant name, measured in
        ' the SGrad font.
        NW2 = 0
        For i = 1 To DesZahl
            mSizeX = Image.MeasureString(DesName(i), font).Width
            B = mSizeX
            If B > NW2 Then NW2 = B
            For j = 1 To ZusZahl(i)
                mSizeX = Image.MeasureString(ZusName(i, j), font).Width
                B = mSizeX
                If B > NW2 Then NW2 = B
            Next
        Next
        ' Shrinks the cells when the scaled text area exceeds the cell area. Example: ScaleFac 50,
        ' SGrad 10 and width 200 give 100000. With a cell area of 200000, mSize is about 0.71 and
        ' dx, dy shrink by that; with 60000 it is about 1.29, and only ScaleFac drops to 45. A
        ' larger ScaleFac gives a larger mSize and less shrinking.
        mSize = Math.Sqrt(ScaleFac * SGrad * NW2 / (dx * dy))      'Reduce the scenario, if BoxWidth < LabelWidth
        If mSize < 1 Then
            dx = Int(mSize * dx)
            dy = Int(mSize * dy)
        Else
            ScaleFac = ScaleFac - 5
        End If
        '----------Title------------
        With lblTitel
            .Visible = True
            .AutoSize = True
            .Text = Titel
            ' Centres the title over the grid's width (NRow - 0.45) dx, but never left of the
            ' grid.
            .Left = (Szen + ((NRow - 0.45) * dx - lblTitel.Width) \ 2)
            If .Left < Szen Then .Left = Szen
            NS = .Width         'Titel too long?
            NW2 = .Height
            .Height = NW2
            ' Caps the title width at Width - 260.
            If NS > (Me.Width - 260) Then   'Width scenario cut off
                .Width = Me.Width - 260
            Else
                .Width = NS
            End If
        End With

        '----------Control---------
        CheckFlag = False           ' Check is switched off
        lblCheck.Visible = True
        lblCheck.Text = X_PresConsCheck1
        lblSave.Visible = True
        lblScalePlus.Visible = True
        lblScaleMinus.Visible = True
        ' Check ends 10 px left of the grid's centre, and Save starts 10 px right of Check's right
        ' edge, which is the centre itself.
        lblCheck.Left = (Szen + (NRow - 0.45) * dx \ 2 - lblCheck.Width - 10)
        If lblCheck.Left < Szen Then lblCheck.Left = Szen
        lblSave.Left = lblCheck.Left + lblCheck.Width + 10
        lblStory.Left = lblStory.Left + lblStory.Width + 10
        '----------Control---------
        NS = 0
        NW2 = 0
        NCol = 0
        Row = 50 + lblTitel.Height
        For i = 1 To DesZahl
            With lblDes(i)
                B1 = True
                ' A descriptor whose variants all share one colour other than 'FFFFFF' shows that
                ' colour; a mixed or white set is drawn black.
                If ZusColor(i, 1) = "FFFFFF" Then B1 = False
                For j = 2 To ZusZahl(i)
                    If ZusColor(i, j) <> ZusColor(i, 1) Then B1 = False
                Next
                If B1 Then  'if constant color take color of scenario variable
                    ' ZusColor holds six hex digits for red, green and blue, and the text turns
                    ' white when their sum is under 382. Example: '336699' is 51 + 102 + 153 =
                    ' 306, so the text is white.
                    B = Convert.ToInt16(Mid$(ZusColor(i, Scn(i)), 1, 2), 16)
                    c = Convert.ToInt16(Mid$(ZusColor(i, Scn(i)), 3, 2), 16)
                    NS = Convert.ToInt16(Mid$(ZusColor(i, Scn(i)), 5, 2), 16)
                    .BackColor = Color.FromArgb(B, c, NS)
                    If B + NS + c < 382 Then
                        .ForeColor = Color.White
                    Else
                        .ForeColor = Color.Black
                    End If
                Else                    'else black/white
                    .BackColor = Color.Black
                    .ForeColor = Color.White
                End If
                .TextAlign = ContentAlignment.MiddleCenter
                .Visible = True
                ' The block sits at column NW2 and line NCol. The name label takes the top 0.275
                ' dy and the variant label the next 0.275 dy.
                PX(i) = Szen + NW2 * dx
                PY(i) = Row + NCol * dy
                PXC(i) = Szen + (NW2 + 0.275) * dx      'Save center coordinates
                PYC(i) = Row + (NCol + 0.275) * dy
                .Left = PX(i)
                .Top = PY(i)
                .Width = 0.55 * dx
                .Height = 0.275 * dy
                .Text = DesName(i)
                NW2 = NW2 + 1
                If NW2 = NRow Then          'next line last variable reached
                    NW2 = 0
                    NCol = NCol + 1
                End If
            End With
        Next
        'Display first variable of each descriptor
        For i = 1 To DesZahl
            With lblVar(i)
                .Visible = True
                .TextAlign = ContentAlignment.MiddleCenter
                .Left = PX(i)
                .Top = PY(i) + 0.275 * dy
                .Width = 0.55 * dx
                .Height = 0.275 * dy
                ' Shows the chosen variant, not the first.
                .Text = ZusName(i, Scn(i))
            End With
        Next
        'Display of controls
        For i = 1 To DesZahl
            With lblControl(i)
                .Visible = True
                ' The control label sits at the name label's top right, starting as '?'.
                .Left = PX(i) + lblDes(i).Width
                .Top = PY(i)
                .Text = "?"
            End With
        Next
        ' Each new board starts without a focus.
        FocusStatus = False
        FocusDes = 0
    End Sub

    ''' <summary>
    ''' Cycles the clicked descriptor's variant on the board. The block is found from the mouse
    ''' position in an area 0.55 dx by 0.55 dy covering the name and variant labels. Without a focus
    ''' any block cycles; with a focus only the focused one does, which also refilters the visible
    ''' descriptors and redraws the arrows.
    ''' </summary>
    Private Sub lblDes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click  'Lable = Descriptor
        Dim MX, MY, NCol, i As Integer
        Dim NS As Integer = 0
        Dim p As New Point 'Actual Mousepointer position
        If cmdIndex = 6 Then
            p = Me.PointToClient(MousePosition)
            MX = p.X
            p = Me.PointToClient(MousePosition)
            MY = p.Y
            For i = 1 To DesZahl        'Determination of clicked Descriptor
                If MX > PX(i) And MX < PX(i) + 0.55 * dx And MY > PY(i) And MY < PY(i) + 0.55 * dy Then NS = i
            Next
            If NS > 0 And FocusStatus = False Then  'Focus=Off
                Scn(NS) = Scn(NS) + 1               'enumerates the descriptors
                ' Wraps after the last variant: with 3 variants, 3 goes back to 1.
                If Scn(NS) > ZusZahl(NS) Then Scn(NS) = 1
                lblVar(NS).Text = ZusName(NS, Scn(NS))
                ConsCheck()
            End If
            If NS = FocusDes And FocusStatus = True Then    'Focus=On
                Scn(NS) = Scn(NS) + 1               'enumerates the descriptors
                If Scn(NS) > ZusZahl(NS) Then Scn(NS) = 1
                lblVar(NS).Text = ZusName(NS, Scn(NS))
                ConsCheck()
                For i = 1 To DesZahl
                    ' Hides descriptors whose current variant has no CIM entry on the focus's new
                    ' variant; the focus itself stays visible.
                    If CIM(i, Scn(i), NS, Scn(NS)) = 0 And i <> NS Then
                        lblDes(i).Visible = False
                        lblVar(i).Visible = False
                        lblControl(i).Visible = False
                    Else
                        lblDes(i).Visible = True
                        lblVar(i).Visible = True
                        lblControl(i).Visible = True
                        lblVar(i).BackColor = Color.Beige
                    End If
                Next
                lblVar(FocusDes).BackColor = Color.DarkKhaki
                PaintArrows()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles control label clicks in the descriptor list (cmdIndex 2) and on the board (6). The
    ''' label is found from the mouse position, and the action is chosen by its text and the focus
    ''' state.
    ''' </summary>
    Private Sub lblControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click 'Control Label
        Dim MX, MausY, NRow, C, i, j As Integer
        Dim p As New Point
        If cmdIndex = 6 Or cmdIndex = 2 Then
            p = Me.PointToClient(MousePosition)
            MX = p.X
            p = Me.PointToClient(MousePosition)
            MausY = p.Y
            C = 0
            For i = 1 To DesZahl        'determination of clicked control label
                With lblControl(i)
                    If MX > .Left And MX < .Left + .Width And MausY > .Top And MausY < .Top + .Height Then C = i
                End With
            Next
            If C = 0 Then Exit Sub
            If cmdIndex = 2 Then        'if Mode Descriptor
                ' While a descriptor is open its balance label is shown, so another '+' is ignored
                ' until that one is closed.
                If lblControl(C).Text = "+" And lblBalance.Visible Then Exit Sub    'no other focus possible as Balance Focus
                If lblControl(C).Text = "+" Then                'FocusOn
                    For i = 1 To DesZahl
                        ' Other control labels take their background colour as text colour, which
                        ' hides their '+'.
                        If i <> C Then lblControl(i).ForeColor = Color.DarkCyan
                    Next
                    lblControl(C).Text = " - "
                    ' lblVar(1..ZusZahl(C)) become a list of C's variants below its name, which is
                    ' why lblVar has at least 9 entries.
                    For i = 1 To ZusZahl(C)         'Preview for Variables
                        With lblVar(i)
                            .TextAlign = ContentAlignment.MiddleLeft
                            .AutoEllipsis = True
                            .Text = ZusName(C, i)
                            .Height = 0.9 * lblDes(C).Height
                            .Width = 0.9 * lblDes(C).Width
                            .Left = lblDes(C).Left + 0.1 * lblDes(C).Width
                            .Top = lblDes(C).Top + lblDes(C).Height + (i - 1) * lblVar(1).Height
                            .Visible = True
                        End With
                    Next
                    ' Descriptors below C move down by the list's height to make room.
                    If C < DesZahl Then
                        For i = C + 1 To DesZahl
                            lblDes(i).Top = lblDes(i).Top + ZusZahl(C) * lblVar(1).Height
                            lblControl(i).Top = lblDes(i).Top
                        Next
                    End If
                    ' lblBalance becomes a '?' button right of C that opens the descriptor
                    ' comment.
                    With lblBalance
                        .Text = "?"
                        .Top = lblDes(C).Top
                        .Left = lblDes(C).Left + lblDes(C).Width
                        .Visible = True
                    End With
                    FocusDes = C
                Else                                            'Focus Off
                    lblControl(C).Text = "+"
                    For i = 1 To DesZahl
                        lblControl(i).ForeColor = Color.White
                    Next
                    For i = 1 To ZusZahl(C)
                        lblVar(i).Visible = False
                    Next
                    lblBalance.Visible = False
                    txtExplan.Visible = False
                    ' Restacks all descriptors from the first one at a pitch of 1.2 label heights,
                    ' the same pitch cmdDescriptors_Click uses.
                    MausY = lblDes(1).Top
                    For i = 2 To DesZahl
                        MausY = MausY + 1.2 * lblDes(i - 1).Height
                        lblDes(i).Top = MausY
                        lblControl(i).Top = lblDes(i).Top
                    Next
                End If
            Else                    ' IF mode = 6
                If FocusStatus Then         'Focus=On
                    ' Clicking the focused descriptor's 'X' ends the focus and restores the full
                    ' board.
                    If C = FocusDes Then        'especially for this descriptor
                        For i = 1 To DesZahl
                            lblDes(i).Visible = True
                            lblVar(i).Visible = True
                            lblControl(i).Visible = True
                            lblControl(i).Text = "?"
                        Next
                        frmPresCom.Visible = False
                        lblBalance.Visible = False
                        ConsCheck()
                        lblControl(C).Text = "?"
                        lblCheck.Visible = True
                        lblSave.Visible = True
                        lblScalePlus.Visible = True
                        lblScaleMinus.Visible = True
                        FocusStatus = False
                        PaintArrows()
                    ElseIf lblControl(C).Text = "?" Then   'Comment Call
                        If frmPresCom.Visible Then      'Close if open
                            frmPresCom.Close()
                        End If
                        frmPresCom.Show()
                        frmPresCom.Text = DesNameK(C) & " -> " & DesNameK(FocusDes)
                        frmPresCom.txtComment.Text = Texte(C, FocusDes)
                        For i = 1 To DesZahl
                            If i <> C And i <> FocusDes Then
                                lblControl(i).Text = "?"
                            End If
                        Next
                        PaintArrows()
                    Else                                'closing of the comment window
                        frmPresCom.Visible = False
                        PaintArrows()
                    End If
                Else                        ' Focus = Off
                    ' Turns C into the focus. Descriptors whose current variant has no CIM entry
                    ' on C's current variant are hidden, and the bottom buttons give way to the
                    ' balance label.
                    For i = 1 To DesZahl         'invisible not currently affected descriptors
                        If CIM(i, Scn(i), C, Scn(C)) = 0 And i <> C Then
                            lblDes(i).Visible = False
                            lblVar(i).Visible = False
                            lblControl(i).Visible = False
                        Else
                            lblVar(i).BackColor = Color.Beige
                        End If
                    Next
                    lblVar(C).BackColor = Color.DarkKhaki
                    lblControl(C).Text = "X"
                    lblBalance.Visible = True
                    lblBalance.Top = PYC(C) + lblVar(C).Height
                    lblCheck.Visible = False
                    lblSave.Visible = False
                    lblStory.Visible = False
                    lblScalePlus.Visible = False
                    lblScaleMinus.Visible = False
                    FocusDes = C
                    FocusStatus = True
                    PaintArrows()
                    ' Centred after PaintArrows, which writes the sum into the auto-sized label
                    ' and so sets its width.
                    lblBalance.Left = PXC(C) - (lblBalance.Width) \ 2
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the impacts on the focused descriptor's current variant as arrows from every visible
    ''' descriptor block to the focus block, green for positive and red for negative ones, wider
    ''' for stronger ones, and shows that variant's impact balance in lblBalance. Without a focus
    ''' it only clears the drawing.
    ''' </summary>
    Private Sub PaintArrows()
        Dim Image As Graphics = Me.CreateGraphics
        Dim i, v, Bilanz As Integer
        Dim ax, ay, t As Single
        Image.Clear(Color.LightGray)
        If Not FocusStatus Or FocusDes = 0 Then Exit Sub
        Image.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        For i = 1 To DesZahl
            ' The sum runs over all descriptors, including hidden ones and the focus's own entry,
            ' while arrows are drawn only for visible others.
            v = CIM(i, Scn(i), FocusDes, Scn(FocusDes))
            Bilanz = Bilanz + v
            If i <> FocusDes And v <> 0 And lblDes(i).Visible Then
                ' Pen width is twice the magnitude, so 3 gives a 6 px arrow.
                Dim Pfeil As New Pen(If(v > 0, Color.Green, Color.Red), 2 * Math.Abs(v))
                Pfeil.CustomEndCap = New Drawing2D.AdjustableArrowCap(3, 3)
                ' Both blocks are 0.55 * dx wide and 0.55 * dy high around PXC/PYC; the arrow
                ' runs between their edges, so the labels don't hide its head.
                ax = PXC(FocusDes) - PXC(i)
                ay = PYC(FocusDes) - PYC(i)
                t = 1
                ' Example: ax 300, ay 0 and dx 200 give t = 55 / 300, so the arrow starts 55 px
                ' right of the source centre and ends 55 px before the focus centre.
                If ax <> 0 Then t = Math.Min(t, 0.275 * dx / Math.Abs(ax))
                If ay <> 0 Then t = Math.Min(t, 0.275 * dy / Math.Abs(ay))
                Image.DrawLine(Pfeil, PXC(i) + t * ax, PYC(i) + t * ay, PXC(FocusDes) - t * ax, PYC(FocusDes) - t * ay)
            End If
        Next
        lblBalance.Text = Str(Bilanz)
    End Sub

    Private Sub lblCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 'Control Check
        ' Toggles the check and re-places Save, since Check auto-sizes to its new text.
        CheckFlag = Not CheckFlag
        If CheckFlag Then
            lblCheck.Text = X_PresConsCheck2
            lblSave.Left = lblCheck.Left + lblCheck.Width + 10
        Else
            lblCheck.Text = X_PresConsCheck1
            lblSave.Left = lblCheck.Left + lblCheck.Width + 10
        End If
        ConsCheck()
    End Sub

    Private Sub ConsCheck()      'Control Check = Consistency Check (of the BalanceIcon in the Scenario)
        Dim FlagControl As Boolean      ' Boolean to MyConsistency-value
        Dim MyConsistency As Integer
        Dim CIM_C(,) As Integer        ' Used  in balance-value by descriptor i, variable j (only for control check)
        ReDim CIM_C(DesZahl, ZusZahlM)
        Dim i, j, k, T1 As Integer

        ' CIM_C(i, j) is the sum of CIM entries from every descriptor's chosen variant onto
        ' variant j of descriptor i.
        For i = 1 To DesZahl                'All possible Descriptor-Influences on Variable "j" (or combination of variables "k")
            For j = 1 To ZusZahl(i)
                MyConsistency = 0           ' Initialization used in balance
                For k = 1 To DesZahl
                    MyConsistency = MyConsistency + CIM(k, Scn(k), i, j)
                Next
                CIM_C(i, j) = MyConsistency
            Next
        Next

        For i = 1 To DesZahl                'Subsequent Value-Balance loop
            If CheckFlag Then
                FlagControl = True
                For j = 1 To ZusZahl(i)
                    ' A variant turns green when no other variant of its descriptor has a sum more
                    ' than Imax above its own. Example: sums 3, 5, -1 with variant 1 chosen give
                    ' coral for Imax 1 (5 > 4) and green for Imax 2 (5 > 5 is false).
                    If CIM_C(i, j) > CIM_C(i, Scn(i)) + Imax Then FlagControl = False
                Next
                If FlagControl Then
                    lblVar(i).BackColor = Color.LightGreen
                Else
                    lblVar(i).BackColor = Color.LightCoral
                End If
            Else                            'No check mode attend
                lblVar(i).BackColor = Color.Beige
            End If
        Next
    End Sub

    Private Sub CheckOut()   'Switches off all elements of the programs that are no longer required
        Dim i As Integer
        frmPresCom.Visible = False
        txtExplan.Visible = False
        ' Each branch undoes one view's controls. Only the descriptor view resets cmdIndex to 0;
        ' the others leave it for the next handler to overwrite.
        If cmdIndex = 1 Then                ' = About
            webAbout.Visible = False
            txtAbout.Visible = False
        End If
        If cmdIndex = 2 Then                ' = Descriptor
            AutoScroll = False             'deactivate the scrolling
            For i = 1 To DesZahl
                lblDes(i).Visible = False
                lblControl(i).Visible = False
                lblControl(i).ForeColor = Color.White
            Next
            ' Also hides the preview rows of the descriptor list, up to ZusZahlM.
            For i = 1 To ZusZahlM
                lblVar(i).Visible = False
            Next
            lblBalance.Visible = False
            cmdIndex = 0
        End If
        If cmdIndex = 3 Then                ' Database Command
            ' Drawings made with CreateGraphics stay until cleared, so the grid is wiped here, as
            ' are the arrows in the board branch.
            Dim Image As Graphics = Me.CreateGraphics
            Image.Clear(Color.LightGray)
            webDisplay.Visible = False
        End If
        If cmdIndex = 4 Then                'Tableau Command
            webAbout.Visible = False
        End If
        If cmdIndex = 5 Then                'Inside Command
            For i = 1 To SznZahl
                cmdScen(i).Visible = False
            Next
        End If
        If cmdIndex = 6 Then                ' = Scenario
            Dim Image As Graphics = Me.CreateGraphics
            Image.Clear(Color.LightGray)
            lblTitel.Visible = False
            lblCheck.Visible = False
            lblSave.Visible = False
            lblStory.Visible = False
            lblScalePlus.Visible = False
            lblScaleMinus.Visible = False
            lblBalance.Visible = False
            For i = 1 To DesZahl
                lblDes(i).Visible = False
                lblVar(i).Visible = False
                lblVar(i).BackColor = Color.Beige
                lblControl(i).Visible = False
            Next
            FocusStatus = False
        End If
    End Sub

    Private Sub cmdTableau_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTableau.Click
        Dim i, j As Integer
        ' One extra row beyond the scenarios holds a line of zeros under the heading.
        ReDim SzenTab(SznZahl + 1, DesZahl)
        CheckOut()
        With webAbout      'fill whole place as with About
            .Left = 220
            .Width = Me.Width - 250
            .Top = grpPresenter.Top
            .Height = grpPresenter.Height
            .Visible = True
        End With
        For i = 1 To SznZahl            'Set up table from the series
            SzenTab(i, 0) = i
            For j = 1 To DesZahl
                ' Reads one digit per descriptor, as cmdScen_Click does.
                SzenTab(i, j) = Val(Mid$(SznList(i), 2 * j, 1))
            Next
        Next
        For i = 1 To DesZahl            'First line of Heading
            SzenTab(SznZahl + 1, i) = 0
            ' Index is filled with the order 1..DesZahl before Tableau runs.
            Index(i) = i
        Next
        ' T_Tableau is read right after Tableau returns and shown as HTML in webAbout.
        Tableau()                       'Table generation of the source text
        webAbout.DocumentText = T_Tableau
        cmdIndex = 4
    End Sub

    Private Sub frmPresenter_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Arrows and grid are drawn with CreateGraphics and not kept, so every repaint draws them
        ' again.
        If FocusStatus Then
            PaintArrows()
        End If
        If cmdIndex = 3 Then PaintDatabase()
    End Sub

    Private Sub cmdDescriptors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDescriptors.Click
        Dim i, L, L2, W2 As Integer
        CheckOut()
        W2 = 0      'maximum width
        ' Auto-sizing first measures each name. The widest one, capped at two thirds of the width
        ' right of x 220, sets a common fixed width.
        For i = 1 To DesZahl            'Determination of Maximum width of the descriptor
            With lblDes(i)
                .BackColor = Color.Tan
                .ForeColor = Color.Black
                .TextAlign = ContentAlignment.MiddleLeft
                .AutoEllipsis = True
                .AutoSize = True
                .Text = DesName(i)
                If .Width > W2 Then W2 = .Width
            End With
        Next
        If W2 > 2 * (Me.Width - 220) \ 3 Then W2 = 2 * (Me.Width - 220) \ 3 'max 66% of width
        ' Centres a span of 1.5 W2 in the area right of x 220.
        L2 = 220 + (Me.Width - 220 - 3 * W2 \ 2) \ 2  'left
        ' Rows are 1.2 times the auto-sized height and stand 1.2 row heights apart.
        L = Int(1.2 * lblDes(1).Height)
        For i = 1 To DesZahl
            With lblDes(i)
                .AutoSize = False
                .Width = W2
                .Height = L
                .Left = L2
                .Top = 20 + 1.2 * (i - 1) * L
                .Visible = True
                If (.Top + L) > Me.Height Then AutoScroll = True  'Activate the scrolling
            End With
        Next
        For i = 1 To DesZahl
            With lblControl(i)
                .Text = "+"
                ' The '+' labels sit just left of each name and open its variant list.
                .Left = lblDes(i).Left - .Width
                .Top = lblDes(i).Top
                .Visible = True
            End With
        Next
        cmdIndex = 2
    End Sub

    Private Sub lblBalance_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Used only in the descriptor view: '?' opens the focused descriptor's comment
        ' Texte(FocusDes, 0) to the right, and 'X' closes it.
        If cmdIndex = 2 Then
            If lblBalance.Text = "?" Then
                lblBalance.Text = "X"
                txtExplan.Text = Texte(FocusDes, 0)
                txtExplan.Top = lblBalance.Top
                txtExplan.Left = lblBalance.Left + lblBalance.Width + 10
                txtExplan.Width = 0.75 * (Me.Width - lblBalance.Left)
                txtExplan.Visible = True
            Else
                lblBalance.Text = "?"
                txtExplan.Visible = False
            End If
        End If
    End Sub

    Private Sub lblSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)     'Save Scenario
        Dim i As Integer
        Dim MS As String
        ' Saved scenarios are capped at 100, the spare room Load gave cmdScen.
        If SznZahl >= 100 Then
            MsgBox("Maximum number of presenter scenarios exceeded!")
            Exit Sub
        End If
        ' Without loaded scenarios, the scenario arrays are created here with 10000 entries each.
        If SznZahl = 0 Then
            ReDim gList(10000)
            ReDim SznList(10000)
            ReDim SznTitel(10000)
            ReDim W(10000)
            ReDim KO(10000)
            ReDim NIK(10000)
        End If
        MyScenNr = MyScenNr + 1
        SznZahl = SznZahl + 1
        For i = 1 To DesZahl
            ' Appends Str of each variant, a space and then the digits; cmdScen_Click and
            ' cmdTableau_Click read this format back.
            SznList(SznZahl) = SznList(SznZahl) & Str(Scn(i))
        Next
        gList(SznZahl) = 0
        KO(SznZahl) = ConIdx(SznZahl)
        NIK(SznZahl) = IK_Anzahl
        W(SznZahl) = TIS(SznZahl)
        SznTitel(SznZahl) = "MyScenario" & Str(MyScenNr)
        Protokoll_Fenster()             'Log file update
        Me.Focus()
        'save-flashing
        lblSave.BackColor = Color.IndianRed
        MS = lblSave.Text
        lblSave.Text = SznTitel(SznZahl)
        ' Refresh paints the red label now, because Sleep then blocks the UI thread for half a
        ' second before the label is reset.
        Me.Refresh()
        System.Threading.Thread.Sleep(500)
        lblSave.BackColor = Color.DarkSlateGray
        lblSave.Text = MS
        'Scenario Button
        cmdScen(SznZahl) = New Button()
        With cmdScen(SznZahl)
            .Parent = Me                  '(not default me.Form)
            .Parent.Controls.Add(cmdScen(SznZahl))
            .AutoSize = True
            .TabIndex = SznZahl
            .Font = New System.Drawing.Font("Arial", Int(1.25 * SGrad), Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .Text = SznTitel(SznZahl)
            AddHandler .Click, AddressOf cmdScen_Click
            .Visible = False
        End With
    End Sub
    Private Sub lblStory_Click(ByVal sender As Object, ByVal e As System.EventArgs)     'Show Story
        MsgBox("Story")
    End Sub
    Private Sub lblScalePlus_Click(ByVal sender As Object, ByVal e As System.EventArgs)     'Reduce the scenario
        ' A larger ScaleFac lowers the shrink in CheckScenario, so the board shrinks less or not
        ' at all.
        ScaleFac = ScaleFac + 5
        CheckScenario()
    End Sub
    Private Sub lblScaleMinus_Click(ByVal sender As Object, ByVal e As System.EventArgs)     'Enlarge the scenario
        ' Keeps ScaleFac at 5 or more; a smaller factor shrinks the board more.
        If ScaleFac > 5 Then ScaleFac = ScaleFac - 5
        CheckScenario()
    End Sub
    Private Sub Environments()
        '{~@,.*+!?'/_ #-=$%&()[]{}"
    End Sub

    Private Sub frmPresenter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize  'Resize the form
        Dim i As Integer
        ' Same six-button spacing as Load, over a group 40 px shorter than the client.
        grpPresenter.Height = Me.ClientRectangle.Height - 40
        i = cmdAbout.Height
        i = (grpPresenter.Height - 6 * i) \ 7
        cmdAbout.Top = i
        cmdDescriptors.Top = 2 * i + cmdAbout.Height
        cmdDatabase.Top = 3 * i + 2 * cmdAbout.Height
        cmdTableau.Top = 4 * i + 3 * cmdAbout.Height        'about rounding in division with integers
        cmdInside.Top = 5 * i + 4 * cmdAbout.Height         'would be lower
        cmdMyScenario.Top = 6 * i + 5 * cmdAbout.Height     'after about 20 iterations Estab=false to avoid
        ' Estab stays False until Load ends, so this block does not touch the labels before Load
        ' creates them.
        If Estab = True Then                                'label jumping to upper edge
            lblCheck.Top = Me.ClientRectangle.Height - lblCheck.Height - 25
            lblSave.Top = Me.ClientRectangle.Height - lblSave.Height - 25
            lblStory.Top = Me.ClientRectangle.Height - lblStory.Height - 25
            lblScalePlus.Top = Me.ClientRectangle.Height - lblCheck.Height - 25
            lblScaleMinus.Top = Me.ClientRectangle.Height - lblCheck.Height - 25
            lblScalePlus.Left = Me.Width - 2 * lblScalePlus.Width - 40
            lblScaleMinus.Left = Me.Width - lblScaleMinus.Width - 35
            If txtAbout.Visible = True Then     'resize Textbox
                txtAbout.Width = Me.Width - 300
                txtAbout.Height = Me.Height - 200
            End If
            If webAbout.Visible = True Then     'resize WebBrowser
                webAbout.Width = Me.Width - 300
                webAbout.Height = Me.Height - 200
            End If
        End If
    End Sub

    Public Sub New()
        Estab = False
        InitializeComponent()
        ' frmMain here is the default form instance; Load also sizes this form from it.
        Me.MdiParent = frmMain    '(not default ScenarioWizard4.frmMain)
    End Sub

    Private Sub frmPresenter_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closes the comment window together with the presenter.
        frmPresCom.Close()
    End Sub
End Class
