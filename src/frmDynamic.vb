' A Windows Forms dialog whose half of a partial class declares the form's buttons, text boxes,
' check boxes, radio buttons, labels, group box, tooltip and error provider, plus a
' thread-parameter object and a background worker. The constructor raises the IsInitializing flag
' only while the designer setup routine runs. Dispose releases the component container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDynamic
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets any handler in the class bind to these controls through a Handles clause,
    ''' and Public exposes each control outside the form.
    ''' </summary>
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents cmdBrowseDynamicReferenceFile As System.Windows.Forms.Button
    Public WithEvents cmdBrowseAreaFunctionFile As System.Windows.Forms.Button
    Public WithEvents txtOscillateScanAverages As System.Windows.Forms.TextBox
    Public WithEvents txtAreaFunctionFile As System.Windows.Forms.TextBox
    Public WithEvents chkAreaCorrection As System.Windows.Forms.CheckBox
    Public WithEvents txtDynamicReferenceFile As System.Windows.Forms.TextBox
    Public WithEvents cmdScanStart As System.Windows.Forms.Button
    Public WithEvents chkEqualise As System.Windows.Forms.CheckBox
    Public WithEvents lblRefTransImag As System.Windows.Forms.Label
    Public WithEvents lblRefTransReal As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblNoScans As System.Windows.Forms.Label
    Public WithEvents lblProbeCal As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblAmplitude As System.Windows.Forms.Label
    Public WithEvents lblFrequency As System.Windows.Forms.Label
    Public WithEvents fraWavePattern As System.Windows.Forms.GroupBox
    Public WithEvents cmdPlot As System.Windows.Forms.Button
    Public WithEvents chkReference As System.Windows.Forms.CheckBox
    Public WithEvents optForce As System.Windows.Forms.RadioButton
    Public WithEvents optTFReal As System.Windows.Forms.RadioButton
    Public WithEvents optTFMp As System.Windows.Forms.RadioButton
    Public WithEvents optViscosity As System.Windows.Forms.RadioButton
    Public WithEvents optEStorage As System.Windows.Forms.RadioButton
    Public WithEvents optAmpF As System.Windows.Forms.RadioButton
    Public WithEvents optCommand As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' False by default; it reads True only while InitializeComponent is executing inside the
    ''' constructor.
    ''' </summary>
    Private IsInitializing As Boolean

    ''' <summary>
    ''' Created once per form instance, when the fields are initialised.
    ''' </summary>
    Private ThreadParms As New ThreadParameterObject

    ''' <summary>
    ''' This worker is created before the constructor body runs, and WithEvents lets its events be
    ''' wired through Handles.
    ''' </summary>
    Private WithEvents bwTimer As New System.ComponentModel.BackgroundWorker

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        IsInitializing = True

        InitializeComponent()
        ' Cleared once setup returns, so any event raised after construction sees False.
        IsInitializing = False

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, where managed components must not be touched.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths.
        MyBase.Dispose(Disposing)
    End Sub

End Class
