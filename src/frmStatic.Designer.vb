Partial Class frmStatic
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents cmdTestStop As System.Windows.Forms.Button
    Public WithEvents cmdStaticTest As System.Windows.Forms.Button
    Public WithEvents cmdTabAnalysis As System.Windows.Forms.Button
    Public WithEvents cmdTabDetails As System.Windows.Forms.Button
    Public WithEvents cmdTabAcquisition As System.Windows.Forms.Button
    Public WithEvents cmdTabPosition As System.Windows.Forms.Button
    Public WithEvents cmdTabSpecial As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdPlot As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdData As System.Windows.Forms.Button
    Public WithEvents chkDepthRangeHigh As System.Windows.Forms.CheckBox
    Public WithEvents chkForceRangeHigh As System.Windows.Forms.CheckBox
    Public WithEvents chkAcquisitionDisableDepthSensorReset As System.Windows.Forms.CheckBox
    Public WithEvents txtAcquisitionScriptFile As System.Windows.Forms.TextBox
    Public WithEvents cmbAcquisitionControlMethod As System.Windows.Forms.ComboBox
    Public WithEvents cmdBrowseAcquisitionScriptFile As System.Windows.Forms.Button
    Public WithEvents lblAcquisitionScriptFile As System.Windows.Forms.Label
    Public WithEvents lblAcquisitionControlMethod As System.Windows.Forms.Label
    Public WithEvents fraAcquisition As System.Windows.Forms.GroupBox
    Public WithEvents txtDetailTemperature As System.Windows.Forms.TextBox
    Public WithEvents txtDetailSpecimenReference As System.Windows.Forms.TextBox
    Public WithEvents txtDetailTitle As System.Windows.Forms.TextBox
    Public WithEvents txtDetailProject As System.Windows.Forms.TextBox
    Public WithEvents txtDetailOperator As System.Windows.Forms.TextBox
    Public WithEvents txtDetailComments As System.Windows.Forms.TextBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents lblDetailTemperature As System.Windows.Forms.Label
    Public WithEvents lblDetailSpecimenReference As System.Windows.Forms.Label
    Public WithEvents lblDetailTitle As System.Windows.Forms.Label
    Public WithEvents lblDetailDate As System.Windows.Forms.Label
    Public WithEvents lblDetailMaterial As System.Windows.Forms.Label
    Public WithEvents lblDetailProject As System.Windows.Forms.Label
    Public WithEvents lblDetailOperator As System.Windows.Forms.Label
    Public WithEvents lblDetailComments As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents fraDetails As System.Windows.Forms.GroupBox
    Public WithEvents txtScratchWearOffset As System.Windows.Forms.TextBox
    Public WithEvents txtScratchWearPasses As System.Windows.Forms.TextBox
    Public WithEvents chkScratchPreScan As System.Windows.Forms.CheckBox
    Public WithEvents txtScratchTraverse As System.Windows.Forms.TextBox
    Public WithEvents cmbScratchDirection As System.Windows.Forms.ComboBox
    Public WithEvents txtScratchVelocity As System.Windows.Forms.TextBox
    Public WithEvents chkScratchEnable As System.Windows.Forms.CheckBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblScratchWearOffset As System.Windows.Forms.Label
    Public WithEvents lblScratchWearPasses As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents lblScratchTraverse As System.Windows.Forms.Label
    Public WithEvents lblScratchDirection As System.Windows.Forms.Label
    Public WithEvents lblScratchVelocity As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents fraScratch As System.Windows.Forms.GroupBox
End Class
