Option Strict Off
Option Explicit On

Partial Friend Class frmTheory
    Inherits System.Windows.Forms.Form
#Region "Component Designer generated code"


    ''' <summary>
    ''' These fields are declared WithEvents, so any handler bound with a Handles clause follows
    ''' whatever control is currently assigned to the field. Assigning a new control moves those
    ''' handlers to it, and setting the field to Nothing detaches them.
    ''' </summary>
    Public WithEvents lblmc As System.Windows.Forms.Label
    Public WithEvents txtLoad As System.Windows.Forms.TextBox
    Public WithEvents cmdElastic As System.Windows.Forms.Button
    Public WithEvents txtIndentern As System.Windows.Forms.TextBox
    Public WithEvents txtIndenterB As System.Windows.Forms.TextBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents lblEta As System.Windows.Forms.Label
    Public WithEvents lblns As System.Windows.Forms.Label
    Public WithEvents txtPowerLawIndex As System.Windows.Forms.TextBox
    Public WithEvents cmdEta As System.Windows.Forms.Button
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents cmdFracture As System.Windows.Forms.Button
    ''' <summary>
    ''' Radio buttons only exclude one another within the same parent container.
    ''' </summary>
    Public WithEvents Option1 As System.Windows.Forms.RadioButton
    Public WithEvents Option2 As System.Windows.Forms.RadioButton
    Public WithEvents Option3 As System.Windows.Forms.RadioButton
    Public WithEvents Option4 As System.Windows.Forms.RadioButton
    Public WithEvents Text4 As System.Windows.Forms.TextBox
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents imgHelp As System.Windows.Forms.PictureBox
    Public WithEvents lblCaption As System.Windows.Forms.Label
    Public WithEvents imgClose As System.Windows.Forms.PictureBox
#End Region
End Class
