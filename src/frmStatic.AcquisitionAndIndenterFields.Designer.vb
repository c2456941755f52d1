Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblEstimatedTimeForTest As System.Windows.Forms.Label
    Public WithEvents lblCurrentIncrement As System.Windows.Forms.Label
    Public WithEvents lblTimeRemaining As System.Windows.Forms.Label
    Public WithEvents lblETR As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblTestFile As System.Windows.Forms.Label
    Public WithEvents chkAcquisitionPreContact As System.Windows.Forms.CheckBox
    Public WithEvents cmbFReference As System.Windows.Forms.ComboBox
    Public WithEvents txtIndenterID As System.Windows.Forms.TextBox
    Public WithEvents chkInstrumentAdvancedUser As System.Windows.Forms.CheckBox
    Public WithEvents cmbIndenterType As System.Windows.Forms.ComboBox
    Public WithEvents txtAcquisitionInitialContactForce As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionLoadRateValue As System.Windows.Forms.TextBox
    Public WithEvents cmbAcquisitionLoadRateMethod As System.Windows.Forms.ComboBox
    Public WithEvents cmbAcquisitionProgression As System.Windows.Forms.ComboBox
    Public WithEvents txtAcquisitionNumberOfIncrements As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionHoldAtMinimum As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionPointsAtMinimum As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionDelta As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionMaximum As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionPointsAtMaximum As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionHoldAtMaximum As System.Windows.Forms.TextBox
    Public WithEvents txtAcquisitionPercentUnload As System.Windows.Forms.TextBox
    Public WithEvents chkAcquisitionUnloadOnIncrements As System.Windows.Forms.CheckBox
    Public WithEvents txtAcquisitionNumberOfDecrements As System.Windows.Forms.TextBox
    Public WithEvents txtAreaFunctionFile As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseAreaFunctionFile As System.Windows.Forms.Button
    Public WithEvents fraIndenter As System.Windows.Forms.Panel
    Public WithEvents txtIndenter_n As System.Windows.Forms.TextBox
    Public WithEvents txtIndenter_B As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterPoissonsRatio As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterModulus As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterAngle As System.Windows.Forms.TextBox
    Public WithEvents txtIndenter_Beta As System.Windows.Forms.TextBox
    Public WithEvents txtIndenter_Eta As System.Windows.Forms.TextBox
    Public WithEvents lblm As System.Windows.Forms.Label
    Public WithEvents lblIndenter_n As System.Windows.Forms.Label
    Public WithEvents lblIndenter_B As System.Windows.Forms.Label
    Public WithEvents lblIndenterPoissonsRatio As System.Windows.Forms.Label
    Public WithEvents lblIndenterModulus As System.Windows.Forms.Label
    Public WithEvents lblIndenterUnits As System.Windows.Forms.Label
    Public WithEvents lblIndenterAngle As System.Windows.Forms.Label
    Public WithEvents lblIndenter_eta As System.Windows.Forms.Label
    Public WithEvents lblIndenter_Beta As System.Windows.Forms.Label
    Public WithEvents fraCantilever As System.Windows.Forms.Panel
    Public WithEvents txtCantileverWidth As System.Windows.Forms.TextBox
    Public WithEvents txtCantileverLength As System.Windows.Forms.TextBox
    Public WithEvents txtCantileverThickness As System.Windows.Forms.TextBox
    Public WithEvents cmbCantileverType As System.Windows.Forms.ComboBox
#End Region 
End Class
