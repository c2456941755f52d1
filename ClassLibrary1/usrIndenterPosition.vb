''' <summary>
''' A gauge of the indenter shaft. The column is the stroke Lower..Upper read downwards, the way
''' the shaft moves: the working distance is shaded from the top and the target is a red line
''' (PositionTarget). The shaft is drawn down to its position, with the depth sensor range as a
''' green bracket, the drive volts as a share of their range in the right-hand column, and the
''' position and state text (WorkingD, Surface, Gap...) below (PositionIndenter).
''' </summary>
Public Class usrIndenterPosition
    Inherits UserControl

    Private mLower, mUpper, mTarget, mWorkingDistance, mStroke, mPosition, mDepthRange, mVolts As Single
    Private mDriverType As String = "", mState As String = ""

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Public Sub PositionTarget(ByVal Lower As Single, ByVal Target As Single, ByVal Upper As Single, ByVal WorkingDistance As Single, ByVal DriverType As String, ByVal Stroke As Single)
        mLower = Lower : mTarget = Target : mUpper = Upper
        mWorkingDistance = WorkingDistance : mDriverType = DriverType : mStroke = Stroke
        Invalidate()
    End Sub

    Public Sub PositionIndenter(ByVal Lower As Single, ByVal Position As Single, ByVal Stroke As Single, ByVal DriverVolts As Single, ByVal DriverVoltageRange As Single, ByVal DepthRange As Single, ByVal IndenterState As String)
        mLower = Lower : mPosition = Position : mUpper = Stroke : mStroke = Stroke
        If DriverVoltageRange = 0 Then mVolts = 0 Else mVolts = Math.Max(0, Math.Min(1, DriverVolts / DriverVoltageRange))
        mDepthRange = DepthRange : mState = IndenterState
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim W As Integer = ClientSize.Width, H As Integer = ClientSize.Height
        Dim Top As Integer = 14, Bottom As Integer = H - 30
        ' Height on the column of a value on the stroke, held to the column.
        Dim Y = Function(V As Single) As Integer
                    If mUpper = mLower Then Return Top
                    Return Top + CInt(Math.Max(0, Math.Min(1, (V - mLower) / (mUpper - mLower))) * (Bottom - Top))
                End Function
        Dim Centre As New StringFormat With {.Alignment = StringAlignment.Center}
        With e.Graphics
            .FillRectangle(Brushes.White, 24, Top, 20, Bottom - Top)
            .FillRectangle(Brushes.LightYellow, 24, Top, 20, Y(mWorkingDistance) - Top)
            .FillRectangle(Brushes.SteelBlue, 29, Top, 10, Y(mPosition) - Top)
            .FillPolygon(Brushes.SteelBlue, New Point() {New Point(29, Y(mPosition)), New Point(39, Y(mPosition)), New Point(34, Y(mPosition) + 5)})
            .DrawRectangle(Pens.Black, 24, Top, 20, Bottom - Top)
            Using Target As New Pen(Color.Red, 2)
                .DrawLine(Target, 20, Y(mTarget), 48, Y(mTarget))
            End Using
            Using Bracket As New Pen(Color.DarkGreen, 2)
                .DrawLine(Bracket, 17, Y(mLower), 17, Y(mDepthRange))
            End Using
            .FillRectangle(Brushes.Orange, 52, Top, 6, CInt(mVolts * (Bottom - Top)))
            .DrawRectangle(Pens.Black, 52, Top, 6, Bottom - Top)
            Using Ink As New SolidBrush(ForeColor)
                .DrawString(mDriverType & " " & Format(mStroke, "0") & " um", Font, Ink, W / 2.0F, 0, Centre)
                .DrawString(Format(mPosition, "0.0") & " um", Font, Ink, W / 2.0F, Bottom + 2, Centre)
                .DrawString(mState, Font, Ink, W / 2.0F, Bottom + 15, Centre)
            End Using
        End With
    End Sub

End Class
