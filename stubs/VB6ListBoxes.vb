' Stand-in for the FileListBox and DirListBox of Microsoft.VisualBasic.Compatibility.VB6 (not to be had
' here), written from IBIS2's calls: they list the real files and folders on disk.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>Lists the files of Path that match Pattern ("*.tst;*.afn", ? and * wildcards), sorted.</summary>
    Public Class FileListBox
        Inherits ListBox

        Private mPath As String = CurDir()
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

        ''' <summary>Reads the list again from the disk.</summary>
        Public Shadows Sub Refresh()
            Dim names As New List(Of String)
            For Each f As String In IO.Directory.GetFiles(mPath)
                Dim name As String = IO.Path.GetFileName(f)
                For Each p As String In mPattern.Split(";"c)
                    p = LCase(Trim(p))
                    If p = "*.*" Then p = "*"
                    If LCase(name) Like p.Replace("[", "[[]").Replace("#", "[#]") Then
                        names.Add(name)
                        Exit For
                    End If
                Next
            Next
            names.Sort(StringComparer.OrdinalIgnoreCase)
            Items.Clear()
            Items.AddRange(names.ToArray())
            MyBase.Refresh()
        End Sub
    End Class

    ''' <summary>Shows the folders from the root down to Path, then Path's subfolders; a double-click
    ''' on one makes it the Path. Change is raised when Path changes.</summary>
    Public Class DirListBox
        Inherits ListBox

        Public Event Change As EventHandler

        Private mPath As String = CurDir()
        Private ReadOnly Folders As New List(Of String)

        Public Sub New()
            Refresh()
        End Sub

        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                value = IO.Path.GetFullPath(value)
                If value = mPath Then Return
                mPath = value
                Refresh()
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Public Shadows Sub Refresh()
            Folders.Clear()
            Dim d As IO.DirectoryInfo = New IO.DirectoryInfo(mPath)
            Do While d IsNot Nothing
                Folders.Insert(0, d.FullName)
                d = d.Parent
            Loop
            Dim depth As Integer = Folders.Count
            Dim subs As String() = IO.Directory.GetDirectories(mPath)
            Array.Sort(subs, StringComparer.OrdinalIgnoreCase)
            Folders.AddRange(subs)
            Items.Clear()
            For i As Integer = 0 To Folders.Count - 1
                Dim name As String = IO.Path.GetFileName(Folders(i))
                Items.Add(Space(2 * Math.Min(i, depth)) & If(name = "", Folders(i), name))
            Next
            SelectedIndex = depth - 1
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then Path = Folders(SelectedIndex)
        End Sub
    End Class

End Namespace
