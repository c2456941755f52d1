' Holds the declarations for a designer-built form: labels named for X, Y, Z and T directions and
' joystick buttons, a panic oval shape, and remote and absolute check boxes. The constructor
' builds these controls, and Dispose releases the form's component container before the base form.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInstrument
    Inherits System.Windows.Forms.Form

#Region " Fields "

    Dim IsInitializing As Boolean
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, only the base class cleans up, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, base disposal still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to the field moves any Handles-clause handlers onto
    ''' it.
    ''' </summary>
    Friend WithEvents lblZTop As System.Windows.Forms.Label
    Friend WithEvents lblXRight As System.Windows.Forms.Label
    Friend WithEvents lblYBack As System.Windows.Forms.Label
    Friend WithEvents lblTRight As System.Windows.Forms.Label
    Friend WithEvents lblYForward As System.Windows.Forms.Label
    Friend WithEvents lblZBottom As System.Windows.Forms.Label
    Friend WithEvents lblXLeft As System.Windows.Forms.Label
    Friend WithEvents lblTLeft As System.Windows.Forms.Label
    Friend WithEvents optPanic As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEnableRemote As System.Windows.Forms.CheckBox
    Friend WithEvents lblJoyButtonX As System.Windows.Forms.Label
    Friend WithEvents lblJoyButtonZ As System.Windows.Forms.Label
    Friend WithEvents lblJoyButtonY As System.Windows.Forms.Label
    Friend WithEvents chkAbsolute As System.Windows.Forms.CheckBox
End Class
