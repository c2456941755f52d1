''' <summary>
''' A bar filled from Lower to Value over the span Lower..Upper. Lower may lie above Upper and
''' the span may be negative: the Lower end is always the start of the bar (left, or bottom when
''' the control is taller than wide). The markers are drawn as ticks. With ChangeColour the bar
''' is green while Value lies between the markers and red outside them.
''' </summary>
Public Class usrProgressBar
    Inherits UserControl

    Private mLower, mValue, mUpper, mMarker1, mMarker2 As Single
    Private mChangeColour As Boolean

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        BackColor = SystemColors.Window
    End Sub

    Public Sub SetProgress(ByVal Lower As Single, ByVal Value As Single, ByVal Upper As Single, ByVal Marker1 As Single, ByVal Marker2 As Single, ByVal ChangeColour As Boolean)
        mLower = Lower : mValue = Value : mUpper = Upper
        mMarker1 = Marker1 : mMarker2 = Marker2
        mChangeColour = ChangeColour
        Invalidate()
    End Sub

    ' Share of the span from Lower to V, held to 0..1. An empty span gives 0.
    Private Function Fraction(ByVal V As Single) As Single
        If mUpper = mLower Then Return 0
        Return Math.Max(0, Math.Min(1, (V - mLower) / (mUpper - mLower)))
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim W As Integer = ClientSize.Width - 1, H As Integer = ClientSize.Height - 1
        Dim Vertical As Boolean = H > W
        Dim BarColour As Color = SystemColors.Highlight
        If mChangeColour Then
            If mValue >= Math.Min(mMarker1, mMarker2) And mValue <= Math.Max(mMarker1, mMarker2) Then BarColour = Color.LimeGreen Else BarColour = Color.Red
        End If
        Using B As New SolidBrush(BarColour)
            If Vertical Then
                Dim L As Integer = CInt(Fraction(mValue) * H)
                e.Graphics.FillRectangle(B, 0, H - L, W, L)
            Else
                e.Graphics.FillRectangle(B, 0, 0, CInt(Fraction(mValue) * W), H)
            End If
        End Using
        ' Coinciding markers (0, 0 from most callers) mark nothing.
        If mMarker1 <> mMarker2 Then
            For Each M As Single In New Single() {mMarker1, mMarker2}
                If Vertical Then
                    Dim Y As Integer = H - CInt(Fraction(M) * H)
                    e.Graphics.DrawLine(Pens.Black, 0, Y, W, Y)
                Else
                    Dim X As Integer = CInt(Fraction(M) * W)
                    e.Graphics.DrawLine(Pens.Black, X, 0, X, H)
                End If
            Next
        End If
        e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, W, H)
    End Sub

End Class
