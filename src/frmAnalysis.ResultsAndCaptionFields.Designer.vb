Partial Class frmAnalysis
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents cmdHvsh As System.Windows.Forms.Button
    Public WithEvents cmdCreep As System.Windows.Forms.Button
    Public WithEvents cmdUnloadHold As System.Windows.Forms.Button
    Public WithEvents cmdPrintResults As System.Windows.Forms.Button
    Public WithEvents optLineSummary As System.Windows.Forms.RadioButton
    Public WithEvents optISO14577 As System.Windows.Forms.RadioButton
    Public WithEvents optSummary As System.Windows.Forms.RadioButton
    Public WithEvents optDetailed As System.Windows.Forms.RadioButton
    Public WithEvents optCommentSummary As System.Windows.Forms.RadioButton
    Public WithEvents chkPrinter As System.Windows.Forms.CheckBox
    Public WithEvents lblXAxis As System.Windows.Forms.Label
    Public WithEvents lblYaxis As System.Windows.Forms.Label
    Public WithEvents fraResults As System.Windows.Forms.GroupBox
    Public WithEvents imgHelp As System.Windows.Forms.PictureBox
    Public WithEvents imgClose As System.Windows.Forms.PictureBox
    Public WithEvents lblCaption As System.Windows.Forms.Label
#End Region
End Class
