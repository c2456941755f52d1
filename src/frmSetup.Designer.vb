Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        IsInitializing = True
        InitializeComponent()
        IsInitializing = False

    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdCustomers As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdOther As System.Windows.Forms.Button
    Public WithEvents cmdMotion As System.Windows.Forms.Button
    Public WithEvents cmdIO As System.Windows.Forms.Button
    Public WithEvents cmdInstrument As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents txtStepSize_0 As System.Windows.Forms.TextBox
    Public WithEvents txtStepWait_0 As System.Windows.Forms.TextBox
    Public WithEvents txtStepSize_1 As System.Windows.Forms.TextBox
    Public WithEvents txtStepWait_1 As System.Windows.Forms.TextBox
    Public WithEvents txtStepSize_2 As System.Windows.Forms.TextBox
    Public WithEvents txtStepWait_2 As System.Windows.Forms.TextBox
    Public WithEvents txtStepSize_3 As System.Windows.Forms.TextBox
    Public WithEvents txtStepWait_3 As System.Windows.Forms.TextBox
    Public WithEvents lblStepperSize As System.Windows.Forms.Label
    Public WithEvents lblStepperWait As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents txtILimit2_3 As System.Windows.Forms.TextBox
    Public WithEvents txtKd2_3 As System.Windows.Forms.TextBox
    Public WithEvents txtKi2_3 As System.Windows.Forms.TextBox
    Public WithEvents txtKp2_3 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS2_3 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM2_3 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit2_2 As System.Windows.Forms.TextBox
    Public WithEvents txtKd2_2 As System.Windows.Forms.TextBox
    Public WithEvents txtKi2_2 As System.Windows.Forms.TextBox
    Public WithEvents txtKp2_2 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS2_2 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM2_2 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit2_1 As System.Windows.Forms.TextBox
    Public WithEvents txtKd2_1 As System.Windows.Forms.TextBox
    Public WithEvents txtKi2_1 As System.Windows.Forms.TextBox
    Public WithEvents txtKp2_1 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS2_1 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM2_1 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit2_0 As System.Windows.Forms.TextBox
    Public WithEvents txtKd2_0 As System.Windows.Forms.TextBox
    Public WithEvents txtKi2_0 As System.Windows.Forms.TextBox
    Public WithEvents txtKp2_0 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS2_0 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM2_0 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS_3 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS_2 As System.Windows.Forms.TextBox
    Public WithEvents txtTd_3 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit_3 As System.Windows.Forms.TextBox
    Public WithEvents txtKd_3 As System.Windows.Forms.TextBox
    Public WithEvents txtKi_3 As System.Windows.Forms.TextBox
    Public WithEvents txtKp_3 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM_3 As System.Windows.Forms.TextBox
    Public WithEvents txtTd_2 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit_2 As System.Windows.Forms.TextBox
    Public WithEvents txtKd_2 As System.Windows.Forms.TextBox
    Public WithEvents txtKi_2 As System.Windows.Forms.TextBox
    Public WithEvents txtKp_2 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM_2 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM_0 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS_0 As System.Windows.Forms.TextBox
    Public WithEvents txtKp_0 As System.Windows.Forms.TextBox
    Public WithEvents txtKi_0 As System.Windows.Forms.TextBox
    Public WithEvents txtKd_0 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit_0 As System.Windows.Forms.TextBox
    Public WithEvents txtTd_0 As System.Windows.Forms.TextBox
    Public WithEvents txtRPM_1 As System.Windows.Forms.TextBox
    Public WithEvents txtRPSPS_1 As System.Windows.Forms.TextBox
    Public WithEvents txtKp_1 As System.Windows.Forms.TextBox
    Public WithEvents txtKi_1 As System.Windows.Forms.TextBox
    Public WithEvents txtKd_1 As System.Windows.Forms.TextBox
    Public WithEvents txtILimit_1 As System.Windows.Forms.TextBox
    Public WithEvents txtTd_1 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
End Class
