Partial Class frmStatic
    Inherits System.Windows.Forms.Form

    Public WithEvents fraSpecial As System.Windows.Forms.GroupBox
    Public WithEvents txtPositionOffsetAutoFind As System.Windows.Forms.TextBox
    Public WithEvents chkPositionAutoFind As System.Windows.Forms.CheckBox
    Public WithEvents txtMapFileForce As System.Windows.Forms.TextBox
    Public WithEvents cmdMapFileAddPoint As System.Windows.Forms.Button
    Public WithEvents chkMapFileSubdivide As System.Windows.Forms.CheckBox
    Public WithEvents txtMapFileSubdivideSteps As System.Windows.Forms.TextBox
    Public WithEvents lblForce As System.Windows.Forms.Label
    Public WithEvents lblForceUnits As System.Windows.Forms.Label
    Public WithEvents lblSteps As System.Windows.Forms.Label
    Public WithEvents fraMapFile As System.Windows.Forms.Panel
    Public WithEvents cmbPositionRecordedPosition As System.Windows.Forms.ComboBox
    Public WithEvents txtPositionRecordedDelta As System.Windows.Forms.TextBox
    Public WithEvents txtPositionDelay As System.Windows.Forms.TextBox
    Public WithEvents cmbPositionDirection As System.Windows.Forms.ComboBox
    Public WithEvents txtPositionPerLine As System.Windows.Forms.TextBox
    Public WithEvents txtPositionInterval As System.Windows.Forms.TextBox
    Public WithEvents optLine As System.Windows.Forms.RadioButton
    Public WithEvents optArea As System.Windows.Forms.RadioButton
    Public WithEvents optMap As System.Windows.Forms.RadioButton
    Public WithEvents txtPositionOffsetY As System.Windows.Forms.TextBox
    Public WithEvents txtPositionOffsetX As System.Windows.Forms.TextBox
    Public WithEvents chkPositionReturn As System.Windows.Forms.CheckBox
    Public WithEvents txtPositionMapFile As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowsePositionMapFile As System.Windows.Forms.Button
    Public WithEvents cmdReview As System.Windows.Forms.Button
    Public WithEvents lblPositionOffsetAutoFind As System.Windows.Forms.Label
    Public WithEvents lblPositionRecordedDelta As System.Windows.Forms.Label
    Public WithEvents lblPositionRecordedPosition As System.Windows.Forms.Label
    Public WithEvents lblPositionDelay As System.Windows.Forms.Label
    Public WithEvents lblPositionDirection As System.Windows.Forms.Label
    Public WithEvents lblPositionPerLine As System.Windows.Forms.Label
    Public WithEvents lblPositionInterval As System.Windows.Forms.Label
    Public WithEvents lblPositionOffsetY As System.Windows.Forms.Label
    Public WithEvents lblPositionOffsetX As System.Windows.Forms.Label
    Public WithEvents fraPosition As System.Windows.Forms.GroupBox
    Public WithEvents imgHelp As System.Windows.Forms.PictureBox
    Public WithEvents imgClose As System.Windows.Forms.PictureBox
    Public WithEvents lblCaption As System.Windows.Forms.Label
End Class
