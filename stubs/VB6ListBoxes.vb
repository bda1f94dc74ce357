' Stand-in for the VB6 compatibility library's file, folder and drive lists (FileListBox,
' DirListBox, DriveListBox), which are not to be had here. Only what frmEnsLad uses: the real
' files of Path that match Pattern, the real sub-folders of Path, and this machine's drives.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Class FileListBox
        Inherits ListBox
        Private mPath As String = ""
        Private mPattern As String = "*.*"

        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                mPath = value
                Refresh()
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return mPattern
            End Get
            Set(ByVal value As String)
                mPattern = value
                Refresh()
            End Set
        End Property

        Public Property FileName() As String
            Get
                If SelectedIndex < 0 Then Return ""
                Return Items(SelectedIndex)
            End Get
            Set(ByVal value As String)
                SelectedIndex = Items.IndexOf(value)
            End Set
        End Property

        Public Overrides Sub Refresh()
            Items.Clear()
            If mPath <> "" AndAlso IO.Directory.Exists(mPath) Then
                For Each Muster As String In mPattern.Split(";"c)
                    For Each Datei As String In IO.Directory.GetFiles(mPath, Muster.Trim())
                        Items.Add(IO.Path.GetFileName(Datei))
                    Next
                Next
            End If
            MyBase.Refresh()
        End Sub
    End Class

    Public Class DirListBox
        Inherits ListBox
        Private mPath As String = ""
        Public Event Change As EventHandler

        ''' <summary>Setting Path lists ".." and its sub-folders and raises Change.</summary>
        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                mPath = IO.Path.GetFullPath(value)
                Items.Clear()
                Items.Add("..")
                ' Only ".." and the direct sub-folders of Path are listed here, while the
                ' compatibility DirListBox shows the chain of folders from the root down to Path,
                ' with Path's sub-folders below it.
                For Each Ordner As String In IO.Directory.GetDirectories(mPath)
                    Items.Add(IO.Path.GetFileName(Ordner))
                Next
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>A double-click opens the folder clicked.</summary>
        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex = 0 Then
                If IO.Path.GetDirectoryName(mPath) IsNot Nothing Then Path = IO.Path.GetDirectoryName(mPath)
            ElseIf SelectedIndex > 0 Then
                Path = IO.Path.Combine(mPath, Items(SelectedIndex))
            End If
        End Sub
    End Class

    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(IO.Directory.GetLogicalDrives())
            If Items.Count > 0 Then SelectedIndex = 0
        End Sub

        ''' <summary>
        ''' Read-only in this stub, while the compatibility DriveListBox also lets Drive be set to
        ''' switch the selected drive.
        ''' </summary>
        Public ReadOnly Property Drive() As String
            Get
                Return Text
            End Get
        End Property
    End Class

End Namespace
