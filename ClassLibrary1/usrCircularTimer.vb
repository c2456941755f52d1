''' <summary>
''' A clock face whose hand points at Current/Total of a turn from twelve o'clock, clockwise;
''' the part of the turn passed is shaded.
''' </summary>
Public Class usrCircularTimer
    Inherits UserControl

    ''' <summary>
    ''' Share of a turn from PositionPointer. It is not clamped, so it may be negative or above 1.
    ''' </summary>
    Private mFraction As Single

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Sub PositionPointer(ByVal Current As Single, ByVal Total As Single)
        ' A zero Total parks the hand at twelve o'clock. For example, 3 of 12 gives 0.25, which
        ' points at three o'clock.
        If Total = 0 Then mFraction = 0 Else mFraction = Current / Total
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim D As Integer = Math.Min(ClientSize.Width, ClientSize.Height) - 2
        Dim Face As New Rectangle(0, 0, D, D)
        Dim R As Single = D / 2.0F
        Dim Angle As Double = 2 * Math.PI * mFraction
        With e.Graphics
            .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            .FillEllipse(Brushes.White, Face)
            ' Shading starts at -90 degrees (twelve o'clock) and sweeps clockwise, capped at one
            ' full turn. A negative fraction sweeps anticlockwise.
            If mFraction <> 0 Then .FillPie(Brushes.LightSkyBlue, Face, -90, 360 * Math.Min(1, Math.Abs(mFraction)) * Math.Sign(mFraction))
            For Q As Integer = 0 To 3
                Dim A As Double = Q * Math.PI / 2
                .DrawLine(Pens.Black, CSng(R + 0.75 * R * Math.Sin(A)), CSng(R - 0.75 * R * Math.Cos(A)), CSng(R + R * Math.Sin(A)), CSng(R - R * Math.Cos(A)))
            Next
            .DrawEllipse(Pens.Black, Face)
            Using Hand As New Pen(Color.Black, 2)
                ' The hand's angle is not capped, so a fraction of 1.25 points at three o'clock
                ' over a fully shaded face.
                .DrawLine(Hand, R, R, CSng(R + 0.9 * R * Math.Sin(Angle)), CSng(R - 0.9 * R * Math.Cos(Angle)))
            End Using
        End With
    End Sub

End Class
