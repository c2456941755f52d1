Partial Class frmDynamic
    Inherits System.Windows.Forms.Form

    Public WithEvents fraPlot As System.Windows.Forms.GroupBox
    Public WithEvents imgHelp As System.Windows.Forms.PictureBox
    Public WithEvents imgClose As System.Windows.Forms.PictureBox
    Public WithEvents lblCaption As System.Windows.Forms.Label
End Class
