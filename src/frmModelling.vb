' Holds the designer-generated half of a Windows Forms dialog, plus form-level working state. The
' constructor raises IsInitializing around InitializeComponent, and Dispose releases the
' designer's component container before the base form cleans up. The public WithEvents fields hold
' the dialog's controls so that handlers can bind to them with Handles clauses. The remaining
' fields are mesh counters, fixed-size numeric buffers, file path strings and modelling tolerances
' that the class's code can read and write between calls. None of these fields is given a value
' here, so each starts at its type's default.
Option Strict Off
Option Explicit On

Imports system.Math
Imports NationalInstruments.DAQmx
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        ' IsInitializing is true only while InitializeComponent runs, so any code that tests the
        ' flag can tell that control events are firing during construction rather than from the
        ' user.
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Cleared once every control exists, so later events count as real user input.
        IsInitializing = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is false when called from the finalizer; managed components must only be
        ' released on an explicit Dispose.
        If Disposing Then
            ' components stays Nothing when the designer created no component needing disposal, so
            ' the check avoids a null reference.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods attach to these controls through Handles clauses, and assigning a
    ''' new control to a field moves those handlers to it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdBrowseFEScriptFile As System.Windows.Forms.Button
    Public WithEvents txtFEScriptFile As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterLoad As System.Windows.Forms.TextBox
    Public WithEvents lblAcquisitionScriptFile As System.Windows.Forms.Label
    Public WithEvents lblLoadUnits As System.Windows.Forms.Label
    Public WithEvents lblForce As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents chkZip As System.Windows.Forms.CheckBox
    Public WithEvents txtZipTolerance As System.Windows.Forms.TextBox
    Public WithEvents txtMaximumIterations As System.Windows.Forms.TextBox
    Public WithEvents txtResidualTolerance As System.Windows.Forms.TextBox
    Public WithEvents txtDisplacementTolerance As System.Windows.Forms.TextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents txtFilmThickness As System.Windows.Forms.TextBox
    Public WithEvents txtz As System.Windows.Forms.TextBox
    Public WithEvents txtr As System.Windows.Forms.TextBox
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmbFEAProgram As System.Windows.Forms.ComboBox
    Public WithEvents optDisplacements As System.Windows.Forms.RadioButton
    Public WithEvents optSurfaceD As System.Windows.Forms.RadioButton
    Public WithEvents optPlotWindow As System.Windows.Forms.RadioButton
    Public WithEvents chkHydrostatic As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtGridType As System.Windows.Forms.TextBox
    Public WithEvents chkCreateResults As System.Windows.Forms.CheckBox
#End Region
    ' General Variables

    Private IsInitializing As Boolean

#Region "Variables"
    ' Mesh variables
    Dim Freedoms(,) As Object
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim sizes it; with Option Strict
    ''' Off its Object elements are late-bound.
    ''' </summary>
    Dim Links(,) As Object
    Dim ST7Initialised As Boolean
    ''' <summary>
    ''' One As clause covers every name in the list, so all six counts are Integer and start at 0.
    ''' </summary>
    Dim nBrick, nBeam, nNode, nPlate, nLink, nFreedom As Integer
    Dim ProcessID As Integer
    Dim IsRunning As Byte
    Dim iErr As Integer, mErr As Integer
    Dim eStr As String
    ''' <summary>
    ''' A VB bound is the last index, so this buffer has three elements, 0 to 2, and PlateResult
    ''' below has 1025.
    ''' </summary>
    Dim NodeCoordinates(2) As Double
    Dim NodeResult(5) As Double
    Dim PlateResult(1024) As Double
    Dim TableDoubles(5) As Double
    Dim MaterialsDoubles(7) As Double
    Dim AttributeDoubles(12) As Double
    Dim AttributeLogicals(6) As Byte
    Dim Connections(20) As Integer
    Dim NodeDoubles(2) As Double
    Dim ContactIntegers(3) As Integer
    Dim ContactDoubles(3) As Double
    Dim LinkConnections(3) As Integer
    ''' <summary>
    ''' A bound of 0 still gives one element, so Doubles1, Doubles2 and Doubles3 hold one, two and
    ''' three values.
    ''' </summary>
    Dim Doubles1(0) As Double
    Dim Doubles2(1) As Double
    Dim Doubles3(2) As Double
    Dim LinkTypeArray(5) As Integer
    Dim MaxRows As Integer, NumRows As Integer
    ''' <summary>
    ''' Every name here is a String and is Nothing until assigned, not an empty string.
    ''' </summary>
    Dim ModelString, ProjectString, ReferenceString, AuthorString, PropertyString As String
    Dim ForceNode As Integer
    Dim IndenterLoad As Double
    Dim PropertyType As Integer
    Dim BeamType As String
    ''' <summary>
    ''' Each As applies only to the name before it, so this line declares a Byte, an Integer and a
    ''' Double.
    ''' </summary>
    Dim iValue As Byte, lValue As Integer, dValue As Double
    Dim LinkNumber As Integer
    Dim LinkType(2) As Integer
    Dim LinkDoubles(2) As Double
    Dim StatusArray(5) As Integer
    Dim FreedomCaseDefaults(5) As Integer
    Dim FreedomDoubles(5) As Double
    Dim LoadDoubles(2) As Double
    Dim UnitsArray(5) As Integer
    Dim NumberOfLoadCases As Integer
    Dim LoadCaseMaximum As Integer
    Dim NumberOfSecondaryLoadCases As Integer
    Dim NumberOfColumns As Integer
    Dim NumberOfPoints As Integer
    Dim NumberDeleted As Integer
    Dim BeamNumber As Integer
    Dim IncrementNumber As Integer
    Dim LocalID, TypeId As Integer
    Dim TableID, UCSNumber, LoadCaseNumber, ResultCaseNumber As Integer
    Dim SolverWaitState As Integer
    Dim NumberOfEntries As Integer
    ' File Variables
    Dim NodeFile, PlateFile, BeamFile, MaterialsFile, FreedomsFile As String
    ''' <summary>
    ''' These path strings, like those above, are Nothing until the class assigns them.
    ''' </summary>
    Dim ConstraintsFile As String
    Dim ResultsFile, PrepFile, SolutionFile As String
    Dim ScriptFile, SolverFile, OutputFile As String
    Dim GrapherFile, SurferFile, GridFile As String

    ' Modelling variables
    Dim NormalisedForce As Double
    Dim MaximumIterations As Integer
    Dim DisplacementTolerance, ResidualTolerance, ZipTolerance As Double
    Dim rExtent, zExtent As Double
    Dim PresentrExtent, PresentzExtent, PresentFilmThickness As Double
    Dim MaxNodeNumber As Integer
    ''' <summary>
    ''' These stress and strain pairs are Single, so they carry less precision than the Double
    ''' tolerances above.
    ''' </summary>
    Dim SpecimenStress1, SpecimenStrain1, SpecimenStrain2, SpecimenStress2 As Single
    Dim FilmStress1, FilmStrain1, FilmStress2, FilmStrain2 As Single

    Dim AbortFile As String
    Dim MacroFile As String
#End Region

End Class
