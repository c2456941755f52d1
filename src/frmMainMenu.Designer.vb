<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOpen As System.Windows.Forms.Button
	Public WithEvents cmdCloseTest As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdBatch As System.Windows.Forms.Button
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdTheoretical As System.Windows.Forms.Button
	Public WithEvents cmdSetup As System.Windows.Forms.Button
	Public WithEvents cmdDiagnostics As System.Windows.Forms.Button
	Public WithEvents cmdStatic As System.Windows.Forms.Button
	Public dlgHelpOpen As System.Windows.Forms.OpenFileDialog
	Public dlgHelpSave As System.Windows.Forms.SaveFileDialog
	Public dlgHelpFont As System.Windows.Forms.FontDialog
	Public dlgHelpColor As System.Windows.Forms.ColorDialog
	Public dlgHelpPrint As System.Windows.Forms.PrintDialog
	Public dlgFileFolderOpen As System.Windows.Forms.OpenFileDialog
	Public DlgPrintSetUpPrint As System.Windows.Forms.PrintDialog
	Public WithEvents cmdDynamic As System.Windows.Forms.Button
	Public WithEvents cmdFiniteElement As System.Windows.Forms.Button
	Public WithEvents imgClose As System.Windows.Forms.PictureBox
	Public WithEvents lblCaption As System.Windows.Forms.Label
	Public WithEvents lblHint As System.Windows.Forms.Label
	Public WithEvents imgIBIS As System.Windows.Forms.PictureBox
	Public WithEvents imgHelp As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMenu))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdCloseTest = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdBatch = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdTheoretical = New System.Windows.Forms.Button
        Me.cmdSetup = New System.Windows.Forms.Button
        Me.cmdDiagnostics = New System.Windows.Forms.Button
        Me.cmdStatic = New System.Windows.Forms.Button
        Me.dlgHelpOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgHelpSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgHelpFont = New System.Windows.Forms.FontDialog
        Me.dlgHelpColor = New System.Windows.Forms.ColorDialog
        Me.dlgHelpPrint = New System.Windows.Forms.PrintDialog
        Me.dlgFileFolderOpen = New System.Windows.Forms.OpenFileDialog
        Me.DlgPrintSetUpPrint = New System.Windows.Forms.PrintDialog
        Me.cmdDynamic = New System.Windows.Forms.Button
        Me.cmdFiniteElement = New System.Windows.Forms.Button
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.lblHint = New System.Windows.Forms.Label
        Me.imgIBIS = New System.Windows.Forms.PictureBox
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.dlgFileFolderSave = New System.Windows.Forms.SaveFileDialog
        Me.DlgPrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.TabMainMenu = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtActivityLog = New System.Windows.Forms.RichTextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.webMainMenu = New System.Windows.Forms.WebBrowser
        Me.fraDepth = New System.Windows.Forms.GroupBox
        Me.chkDepthRangeHigh = New System.Windows.Forms.CheckBox
        Me.lblCurrentDepth = New System.Windows.Forms.Label
        Me.lblDepthRange = New System.Windows.Forms.Label
        Me.ShapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.shpDepthBar = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.fraForce = New System.Windows.Forms.GroupBox
        Me.chkForceRangeHigh = New System.Windows.Forms.CheckBox
        Me.lblLateralForce = New System.Windows.Forms.Label
        Me.lblCurrentForce = New System.Windows.Forms.Label
        Me.ShapeContainer6 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.shpForceBar = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.lblForceRange = New System.Windows.Forms.Label
        Me.tmrInstrument = New System.Windows.Forms.Timer(Me.components)
        Me.UsrIndentPos = New ClassLibrary1.usrIndenterPosition
        Me.cmdControl = New System.Windows.Forms.Button
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgIBIS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMainMenu.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.fraDepth.SuspendLayout()
        Me.fraForce.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Image = CType(resources.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.Location = New System.Drawing.Point(264, 6)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(81, 26)
        Me.cmdClear.TabIndex = 35
        Me.cmdClear.Tag = "20"
        Me.cmdClear.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Clear contents of data wndow")
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOpen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
        Me.cmdOpen.Location = New System.Drawing.Point(12, 38)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(81, 26)
        Me.cmdOpen.TabIndex = 0
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdOpen.UseVisualStyleBackColor = False
        '
        'cmdCloseTest
        '
        Me.cmdCloseTest.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdCloseTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCloseTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCloseTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCloseTest.Image = CType(resources.GetObject("cmdCloseTest.Image"), System.Drawing.Image)
        Me.cmdCloseTest.Location = New System.Drawing.Point(92, 38)
        Me.cmdCloseTest.Name = "cmdCloseTest"
        Me.cmdCloseTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCloseTest.Size = New System.Drawing.Size(81, 26)
        Me.cmdCloseTest.TabIndex = 1
        Me.cmdCloseTest.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCloseTest.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(171, 38)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 26)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdBatch
        '
        Me.cmdBatch.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdBatch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdBatch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBatch.Image = CType(resources.GetObject("cmdBatch.Image"), System.Drawing.Image)
        Me.cmdBatch.Location = New System.Drawing.Point(250, 38)
        Me.cmdBatch.Name = "cmdBatch"
        Me.cmdBatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBatch.Size = New System.Drawing.Size(81, 26)
        Me.cmdBatch.TabIndex = 3
        Me.cmdBatch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBatch.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(329, 38)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 26)
        Me.cmdPrint.TabIndex = 4
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdTheoretical
        '
        Me.cmdTheoretical.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdTheoretical.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdTheoretical.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTheoretical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTheoretical.Image = CType(resources.GetObject("cmdTheoretical.Image"), System.Drawing.Image)
        Me.cmdTheoretical.Location = New System.Drawing.Point(472, 67)
        Me.cmdTheoretical.Name = "cmdTheoretical"
        Me.cmdTheoretical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTheoretical.Size = New System.Drawing.Size(64, 66)
        Me.cmdTheoretical.TabIndex = 10
        Me.cmdTheoretical.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTheoretical.UseVisualStyleBackColor = False
        '
        'cmdSetup
        '
        Me.cmdSetup.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdSetup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSetup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetup.Image = CType(resources.GetObject("cmdSetup.Image"), System.Drawing.Image)
        Me.cmdSetup.Location = New System.Drawing.Point(11, 356)
        Me.cmdSetup.Name = "cmdSetup"
        Me.cmdSetup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetup.Size = New System.Drawing.Size(64, 66)
        Me.cmdSetup.TabIndex = 9
        Me.cmdSetup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSetup.UseVisualStyleBackColor = False
        '
        'cmdDiagnostics
        '
        Me.cmdDiagnostics.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdDiagnostics.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDiagnostics.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDiagnostics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDiagnostics.Image = CType(resources.GetObject("cmdDiagnostics.Image"), System.Drawing.Image)
        Me.cmdDiagnostics.Location = New System.Drawing.Point(11, 288)
        Me.cmdDiagnostics.Name = "cmdDiagnostics"
        Me.cmdDiagnostics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDiagnostics.Size = New System.Drawing.Size(64, 66)
        Me.cmdDiagnostics.TabIndex = 8
        Me.cmdDiagnostics.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDiagnostics.UseVisualStyleBackColor = False
        '
        'cmdStatic
        '
        Me.cmdStatic.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdStatic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdStatic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStatic.Image = CType(resources.GetObject("cmdStatic.Image"), System.Drawing.Image)
        Me.cmdStatic.Location = New System.Drawing.Point(11, 67)
        Me.cmdStatic.Name = "cmdStatic"
        Me.cmdStatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStatic.Size = New System.Drawing.Size(64, 66)
        Me.cmdStatic.TabIndex = 5
        Me.cmdStatic.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStatic.UseVisualStyleBackColor = False
        '
        'dlgHelpOpen
        '
        '
        'dlgHelpSave
        '
        '
        'dlgHelpFont
        '
        '
        'dlgHelpColor
        '
        '
        'dlgHelpPrint
        '
        '
        'dlgFileFolderOpen
        '
        '
        'DlgPrintSetUpPrint
        '
        '
        'cmdDynamic
        '
        Me.cmdDynamic.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDynamic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDynamic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDynamic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDynamic.Image = CType(resources.GetObject("cmdDynamic.Image"), System.Drawing.Image)
        Me.cmdDynamic.Location = New System.Drawing.Point(11, 134)
        Me.cmdDynamic.Name = "cmdDynamic"
        Me.cmdDynamic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDynamic.Size = New System.Drawing.Size(64, 66)
        Me.cmdDynamic.TabIndex = 6
        Me.cmdDynamic.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDynamic.UseVisualStyleBackColor = False
        '
        'cmdFiniteElement
        '
        Me.cmdFiniteElement.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdFiniteElement.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdFiniteElement.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFiniteElement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFiniteElement.Image = CType(resources.GetObject("cmdFiniteElement.Image"), System.Drawing.Image)
        Me.cmdFiniteElement.Location = New System.Drawing.Point(472, 134)
        Me.cmdFiniteElement.Name = "cmdFiniteElement"
        Me.cmdFiniteElement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFiniteElement.Size = New System.Drawing.Size(64, 66)
        Me.cmdFiniteElement.TabIndex = 11
        Me.cmdFiniteElement.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFiniteElement.UseVisualStyleBackColor = False
        '
        'imgClose
        '
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(519, 5)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(22, 23)
        Me.imgClose.TabIndex = 31
        Me.imgClose.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(11, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(463, 19)
        Me.lblCaption.TabIndex = 13
        Me.lblCaption.Text = "Label1"
        '
        'lblHint
        '
        Me.lblHint.BackColor = System.Drawing.Color.Transparent
        Me.lblHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHint.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHint.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblHint.Location = New System.Drawing.Point(84, 452)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHint.Size = New System.Drawing.Size(372, 30)
        Me.lblHint.TabIndex = 11
        Me.lblHint.Text = "Help information"
        '
        'imgIBIS
        '
        Me.imgIBIS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgIBIS.Image = CType(resources.GetObject("imgIBIS.Image"), System.Drawing.Image)
        Me.imgIBIS.Location = New System.Drawing.Point(483, 5)
        Me.imgIBIS.Name = "imgIBIS"
        Me.imgIBIS.Size = New System.Drawing.Size(28, 25)
        Me.imgIBIS.TabIndex = 32
        Me.imgIBIS.TabStop = False
        '
        'imgHelp
        '
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(43, 443)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(42, 39)
        Me.imgHelp.TabIndex = 33
        Me.imgHelp.TabStop = False
        '
        'dlgFileFolderSave
        '
        '
        'DlgPrintDialog
        '
        Me.DlgPrintDialog.UseEXDialog = True
        '
        'PrintDocument1
        '
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\Users\labuser\Documents\IBIS\SourceNET\HelpIBIS\IBIS.chm"
        '
        'SerialPort1
        '
        '
        'TabMainMenu
        '
        Me.TabMainMenu.Controls.Add(Me.TabPage1)
        Me.TabMainMenu.Controls.Add(Me.TabPage2)
        Me.TabMainMenu.Location = New System.Drawing.Point(78, 66)
        Me.TabMainMenu.Name = "TabMainMenu"
        Me.TabMainMenu.SelectedIndex = 0
        Me.TabMainMenu.Size = New System.Drawing.Size(370, 270)
        Me.TabMainMenu.TabIndex = 34
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmdClear)
        Me.TabPage1.Controls.Add(Me.txtActivityLog)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(362, 243)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Activity Log"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtActivityLog
        '
        Me.txtActivityLog.Location = New System.Drawing.Point(0, 0)
        Me.txtActivityLog.Name = "txtActivityLog"
        Me.txtActivityLog.Size = New System.Drawing.Size(355, 237)
        Me.txtActivityLog.TabIndex = 0
        Me.txtActivityLog.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.webMainMenu)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(362, 243)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Web Messages"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'webMainMenu
        '
        Me.webMainMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webMainMenu.Location = New System.Drawing.Point(3, 3)
        Me.webMainMenu.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webMainMenu.Name = "webMainMenu"
        Me.webMainMenu.Size = New System.Drawing.Size(356, 237)
        Me.webMainMenu.TabIndex = 0
        '
        'fraDepth
        '
        Me.fraDepth.BackColor = System.Drawing.Color.Transparent
        Me.fraDepth.Controls.Add(Me.chkDepthRangeHigh)
        Me.fraDepth.Controls.Add(Me.lblCurrentDepth)
        Me.fraDepth.Controls.Add(Me.lblDepthRange)
        Me.fraDepth.Controls.Add(Me.ShapeContainer5)
        Me.fraDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fraDepth.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDepth.ForeColor = System.Drawing.Color.Green
        Me.fraDepth.Location = New System.Drawing.Point(280, 336)
        Me.fraDepth.Name = "fraDepth"
        Me.fraDepth.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDepth.Size = New System.Drawing.Size(172, 87)
        Me.fraDepth.TabIndex = 35
        Me.fraDepth.TabStop = False
        Me.fraDepth.Text = "Depth"
        '
        'chkDepthRangeHigh
        '
        Me.chkDepthRangeHigh.BackColor = System.Drawing.Color.Transparent
        Me.chkDepthRangeHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDepthRangeHigh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDepthRangeHigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDepthRangeHigh.Location = New System.Drawing.Point(100, 71)
        Me.chkDepthRangeHigh.Name = "chkDepthRangeHigh"
        Me.chkDepthRangeHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDepthRangeHigh.Size = New System.Drawing.Size(69, 20)
        Me.chkDepthRangeHigh.TabIndex = 132
        Me.chkDepthRangeHigh.Text = "Range B"
        Me.chkDepthRangeHigh.UseVisualStyleBackColor = False
        '
        'lblCurrentDepth
        '
        Me.lblCurrentDepth.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.lblCurrentDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrentDepth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentDepth.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentDepth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCurrentDepth.Location = New System.Drawing.Point(2, 27)
        Me.lblCurrentDepth.Name = "lblCurrentDepth"
        Me.lblCurrentDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentDepth.Size = New System.Drawing.Size(165, 36)
        Me.lblCurrentDepth.TabIndex = 25
        Me.lblCurrentDepth.Text = "0"
        '
        'lblDepthRange
        '
        Me.lblDepthRange.BackColor = System.Drawing.Color.Transparent
        Me.lblDepthRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDepthRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepthRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepthRange.Location = New System.Drawing.Point(109, 12)
        Me.lblDepthRange.Name = "lblDepthRange"
        Me.lblDepthRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDepthRange.Size = New System.Drawing.Size(60, 16)
        Me.lblDepthRange.TabIndex = 26
        Me.lblDepthRange.Text = "--"
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Location = New System.Drawing.Point(0, 19)
        Me.ShapeContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.shpDepthBar})
        Me.ShapeContainer5.Size = New System.Drawing.Size(172, 68)
        Me.ShapeContainer5.TabIndex = 129
        Me.ShapeContainer5.TabStop = False
        '
        'shpDepthBar
        '
        Me.shpDepthBar.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.shpDepthBar.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.shpDepthBar.Location = New System.Drawing.Point(2, 45)
        Me.shpDepthBar.Name = "shpDepthBar"
        Me.shpDepthBar.Size = New System.Drawing.Size(165, 5)
        '
        'fraForce
        '
        Me.fraForce.BackColor = System.Drawing.Color.Transparent
        Me.fraForce.Controls.Add(Me.chkForceRangeHigh)
        Me.fraForce.Controls.Add(Me.lblLateralForce)
        Me.fraForce.Controls.Add(Me.lblCurrentForce)
        Me.fraForce.Controls.Add(Me.ShapeContainer6)
        Me.fraForce.Controls.Add(Me.lblForceRange)
        Me.fraForce.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraForce.ForeColor = System.Drawing.Color.Navy
        Me.fraForce.Location = New System.Drawing.Point(84, 336)
        Me.fraForce.Name = "fraForce"
        Me.fraForce.Padding = New System.Windows.Forms.Padding(0)
        Me.fraForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraForce.Size = New System.Drawing.Size(172, 87)
        Me.fraForce.TabIndex = 36
        Me.fraForce.TabStop = False
        Me.fraForce.Text = "Force"
        '
        'chkForceRangeHigh
        '
        Me.chkForceRangeHigh.BackColor = System.Drawing.Color.Transparent
        Me.chkForceRangeHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForceRangeHigh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForceRangeHigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForceRangeHigh.Location = New System.Drawing.Point(104, 71)
        Me.chkForceRangeHigh.Name = "chkForceRangeHigh"
        Me.chkForceRangeHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForceRangeHigh.Size = New System.Drawing.Size(68, 18)
        Me.chkForceRangeHigh.TabIndex = 131
        Me.chkForceRangeHigh.Text = "Range B"
        Me.chkForceRangeHigh.UseVisualStyleBackColor = False
        '
        'lblLateralForce
        '
        Me.lblLateralForce.BackColor = System.Drawing.Color.Transparent
        Me.lblLateralForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLateralForce.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLateralForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLateralForce.Location = New System.Drawing.Point(3, 70)
        Me.lblLateralForce.Name = "lblLateralForce"
        Me.lblLateralForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLateralForce.Size = New System.Drawing.Size(165, 16)
        Me.lblLateralForce.TabIndex = 126
        Me.lblLateralForce.Text = "Lateral Force"
        '
        'lblCurrentForce
        '
        Me.lblCurrentForce.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblCurrentForce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrentForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentForce.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentForce.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCurrentForce.Location = New System.Drawing.Point(2, 27)
        Me.lblCurrentForce.Name = "lblCurrentForce"
        Me.lblCurrentForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentForce.Size = New System.Drawing.Size(165, 36)
        Me.lblCurrentForce.TabIndex = 22
        Me.lblCurrentForce.Text = "0"
        '
        'ShapeContainer6
        '
        Me.ShapeContainer6.Location = New System.Drawing.Point(0, 19)
        Me.ShapeContainer6.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer6.Name = "ShapeContainer6"
        Me.ShapeContainer6.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.shpForceBar})
        Me.ShapeContainer6.Size = New System.Drawing.Size(172, 68)
        Me.ShapeContainer6.TabIndex = 127
        Me.ShapeContainer6.TabStop = False
        '
        'shpForceBar
        '
        Me.shpForceBar.BackColor = System.Drawing.Color.LightSteelBlue
        Me.shpForceBar.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.shpForceBar.Location = New System.Drawing.Point(2, 45)
        Me.shpForceBar.Name = "RectangleShape2"
        Me.shpForceBar.Size = New System.Drawing.Size(165, 5)
        '
        'lblForceRange
        '
        Me.lblForceRange.BackColor = System.Drawing.Color.Transparent
        Me.lblForceRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForceRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForceRange.Location = New System.Drawing.Point(73, 13)
        Me.lblForceRange.Name = "lblForceRange"
        Me.lblForceRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForceRange.Size = New System.Drawing.Size(99, 15)
        Me.lblForceRange.TabIndex = 128
        Me.lblForceRange.Text = "--"
        '
        'tmrInstrument
        '
        '
        'UsrIndentPos
        '
        Me.UsrIndentPos.BackColor = System.Drawing.Color.Transparent
        Me.UsrIndentPos.Location = New System.Drawing.Point(462, 250)
        Me.UsrIndentPos.Name = "UsrIndentPos"
        Me.UsrIndentPos.Size = New System.Drawing.Size(77, 172)
        Me.UsrIndentPos.TabIndex = 129
        '
        'cmdControl
        '
        Me.cmdControl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdControl.Image = CType(resources.GetObject("cmdControl.Image"), System.Drawing.Image)
        Me.cmdControl.Location = New System.Drawing.Point(11, 201)
        Me.cmdControl.Name = "cmdControl"
        Me.cmdControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdControl.Size = New System.Drawing.Size(64, 66)
        Me.cmdControl.TabIndex = 7
        Me.cmdControl.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdControl.UseVisualStyleBackColor = False
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(548, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.UsrIndentPos)
        Me.Controls.Add(Me.cmdControl)
        Me.Controls.Add(Me.fraForce)
        Me.Controls.Add(Me.fraDepth)
        Me.Controls.Add(Me.TabMainMenu)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdCloseTest)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdBatch)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdTheoretical)
        Me.Controls.Add(Me.cmdSetup)
        Me.Controls.Add(Me.cmdDiagnostics)
        Me.Controls.Add(Me.cmdStatic)
        Me.Controls.Add(Me.cmdDynamic)
        Me.Controls.Add(Me.cmdFiniteElement)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.imgIBIS)
        Me.Controls.Add(Me.imgHelp)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpProvider1.SetHelpKeyword(Me, "IBIS Software")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(8, 8)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMainMenu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IBIS Main Menu"
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgIBIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMainMenu.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.fraDepth.ResumeLayout(False)
        Me.fraForce.ResumeLayout(False)
        Me.ResumeLayout(False)

End Sub
    Friend WithEvents dlgFileFolderSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DlgPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents TabMainMenu As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtActivityLog As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents webMainMenu As System.Windows.Forms.WebBrowser
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents fraDepth As System.Windows.Forms.GroupBox
    Public WithEvents lblCurrentDepth As System.Windows.Forms.Label
    Public WithEvents lblDepthRange As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer5 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents shpDepthBar As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Public WithEvents fraForce As System.Windows.Forms.GroupBox
    Public WithEvents lblLateralForce As System.Windows.Forms.Label
    Public WithEvents lblCurrentForce As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer6 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents shpForceBar As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents tmrInstrument As System.Windows.Forms.Timer
    Public WithEvents lblForceRange As System.Windows.Forms.Label
    Friend WithEvents UsrIndentPos As ClassLibrary1.usrIndenterPosition
    Public WithEvents cmdControl As System.Windows.Forms.Button
    Public WithEvents chkDepthRangeHigh As System.Windows.Forms.CheckBox
    Public WithEvents chkForceRangeHigh As System.Windows.Forms.CheckBox
#End Region
End Class
