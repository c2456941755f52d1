Partial Class frmModelling
    Inherits System.Windows.Forms.Form

    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents fraSpecimen As System.Windows.Forms.GroupBox
    Public WithEvents chkProbeCorrection As System.Windows.Forms.CheckBox
    Public WithEvents txtIndenterFriction As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterPoissonsRatio As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterModulus As System.Windows.Forms.TextBox
    Public WithEvents txtFEIndenterAngle As System.Windows.Forms.TextBox
    Public WithEvents cmbFEIndenterType As System.Windows.Forms.ComboBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents lblIndenterPoissonsRatio As System.Windows.Forms.Label
    Public WithEvents lblIndenterModulus As System.Windows.Forms.Label
    Public WithEvents lblIndenterAngleUnits As System.Windows.Forms.Label
    Public WithEvents lblIndenterAngle As System.Windows.Forms.Label
    Public WithEvents fraIndenter As System.Windows.Forms.GroupBox
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdData As System.Windows.Forms.Button
    Public WithEvents imgHelp As System.Windows.Forms.PictureBox
    Public WithEvents imgClose As System.Windows.Forms.PictureBox
    Public WithEvents lblCaption As System.Windows.Forms.Label
End Class
