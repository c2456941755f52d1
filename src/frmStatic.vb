' Declares the fields of a partial Windows Forms window: a tooltip, a group box, a rich text box,
' and label and text box pairs for specimen yield stress and density.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmStatic
    Inherits System.Windows.Forms.Form
#Region "VB6 -.NET Conversion Variables"
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets members of this class bind handlers to these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents fraGeneralInput As System.Windows.Forms.GroupBox
    Friend WithEvents lblYieldstress As System.Windows.Forms.Label
    Friend WithEvents txtSpecimenYieldStress As System.Windows.Forms.TextBox
    Friend WithEvents txtMap As System.Windows.Forms.RichTextBox
    Friend WithEvents lblSpecimenDensity As System.Windows.Forms.Label
    Friend WithEvents txtSpecimenDensity As System.Windows.Forms.TextBox
#End Region
#End Region
    ''' <summary>
    ''' Starts as False, like any Boolean field that has not been assigned.
    ''' </summary>
    Dim IsInitializing As Boolean

End Class
