' A data window that shows text in txtData and can clear it or print it through a temporary file.
' It restores its last screen position on load and saves it on close through Setup.WindowData as
' "left:top". Dragging the caption label moves the window.
Option Strict Off
Option Explicit On
Friend Class frmData

    Private IsInitializing As Boolean

    Sub New()
        MyBase.New()
        ' IsInitializing is True only while InitializeComponent runs.
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False  'reset flag
    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        txtData.Text = ""
        State.TestIndentationNumber = 0
    End Sub
    Private Sub cmdClose_Click()
        Visible = False
    End Sub
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' The temp path is stored in State even when there is no text to print.
        State.TestTempFile = GetBaseName(State.TestParameterFile, ".") & ".tmp"
        Dim FileWriter As System.IO.StreamWriter
        If txtData.TextLength > 0 Then 'make sure we've got text to print
            ' False overwrites any earlier temp file; closing before PrintDiskFile ensures the
            ' caption and text are written.
            FileWriter = My.Computer.FileSystem.OpenTextFileWriter(State.TestTempFile, False)
            FileWriter.WriteLine(lblCaption.Text)
            FileWriter.WriteLine(txtData.Text)
            FileWriter.Close()
            FileWriter = Nothing
            PrintDiskFile(State.TestTempFile)
        Else
            FileWriter = Nothing
        End If
    End Sub
    Private Sub frmData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'always use left and top last user values
        Dim tempLeft As Single, tempTop As Single
        tempLeft = Val(ReadRecord(Setup.WindowData, 1, ":")) 'left
        tempTop = Val(ReadRecord(Setup.WindowData, 2, ":")) 'top

        ' A saved "0:0" counts as no position. For example, on a 1080-high screen a saved top of
        ' 1000 exceeds 972, so the window is re-centered.
        If (tempLeft = 0 And tempTop = 0) Or tempLeft < -Me.Width Or tempLeft > Screen.PrimaryScreen.Bounds.Width Or tempTop > Screen.PrimaryScreen.Bounds.Height * 0.9 Or tempTop < 0 Then
            'if window is off-screen, re-center it
            Me.Left = Screen.PrimaryScreen.Bounds.Width - Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2
            Me.Top = Screen.PrimaryScreen.Bounds.Height - Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
        Else
            Me.Left = tempLeft
            Me.Top = tempTop
        End If
    End Sub
    Private Sub imgClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClose.Click
        ' Written as "left:top" so Load reads fields 1 and 2.
        Setup.WindowData = Me.Left & ":" & Me.Top
        Visible = False
    End Sub
    Private Sub lblcaption_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
        ' MouseButtons.Left is &H100000, so the left button gives 1.
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim Temp As Integer

        'drag form
        If (Button = 1) Then
            ' Telling Windows the caption area was pressed makes it start a normal window drag.
            ReleaseCapture()
            Temp = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub
End Class
