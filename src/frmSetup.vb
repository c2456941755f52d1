' Form partial declaring a tooltip, a masked text box and a private flag field.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSetup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this box's events.
    ''' </summary>
    Friend WithEvents txtDefaultBatchDelay As System.Windows.Forms.MaskedTextBox
#End Region
    Dim IsInitializing As Boolean
End Class
