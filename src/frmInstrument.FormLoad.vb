' Restores the window to the position stored in the setup record, or centres it on the primary
' screen when that position is 0,0 or off-screen, then initialises contents and captions and
' enables the instrument timer.
Partial Public Class frmInstrument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so handlers in this class can attach to these controls through Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents imgStageRight As System.Windows.Forms.PictureBox
    Public WithEvents imgZeroXY As System.Windows.Forms.PictureBox
    Public WithEvents imgStageLeft As System.Windows.Forms.PictureBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdJumpBack As System.Windows.Forms.Button
    Public WithEvents cmdJumpForward As System.Windows.Forms.Button
    Public WithEvents cmdJumpRight As System.Windows.Forms.Button
    Public WithEvents cmdJumpLeft As System.Windows.Forms.Button
    Public WithEvents txtGoToX As System.Windows.Forms.TextBox
    Public WithEvents txtGoToY As System.Windows.Forms.TextBox
    Public WithEvents cmbFReference As System.Windows.Forms.ComboBox
    Public WithEvents cmbDReference As System.Windows.Forms.ComboBox

   Private Sub frm_Instrument_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Dim LeftCurrent As Single 'the windows current Left
      Dim TopCurrent As Single 'the windows current Top

      ' Val turns non-numeric text into 0, so if both fields are non-numeric the window is centred
      ' below.
      LeftCurrent = Val(ReadRecord(Setup.WindowInstrument, 1, ":")) 'get left from setupdata
      TopCurrent = Val(ReadRecord(Setup.WindowInstrument, 2, ":")) 'get top from setupdata
      'if window is offscreen or hidden
      If ((LeftCurrent = 0) And (TopCurrent = 0)) Or (LeftCurrent < -Me.Width) Or (LeftCurrent > Screen.PrimaryScreen.Bounds.Width) Or (TopCurrent > Screen.PrimaryScreen.Bounds.Height * 0.9) Or _
      (TopCurrent < 0) Then
         ' For example, a 1920-pixel screen and a 400-pixel form give 1920 - 960 - 200 = 760.
         Me.Left = Screen.PrimaryScreen.Bounds.Width - (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2)
         Me.Top = Screen.PrimaryScreen.Bounds.Height - (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2)
      Else
         'open at stored coordinates
         Me.Left = LeftCurrent
         Me.Top = TopCurrent
      End If


      ' The timer is enabled only after the contents and captions are set up.
      InitialiseFormContents()
      Call UpdateWindowCaptions()
      Call InstrumentTimer("Enabled")
   End Sub

End Class
