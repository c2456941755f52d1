<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPlot
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkLegend As System.Windows.Forms.CheckBox
    Public WithEvents chkSplit As System.Windows.Forms.CheckBox
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdRescale As System.Windows.Forms.Button
    Public WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents chkXGridlines As System.Windows.Forms.CheckBox
    Public WithEvents chkYGridlines As System.Windows.Forms.CheckBox
    Public WithEvents txtNumXGrid As System.Windows.Forms.TextBox
    Public WithEvents txtNumYGrid As System.Windows.Forms.TextBox
    Public WithEvents chkLines As System.Windows.Forms.CheckBox
    Public WithEvents chkPoints As System.Windows.Forms.CheckBox
    Public WithEvents chkMarker As System.Windows.Forms.CheckBox
    Public WithEvents cmdScrollLeft As System.Windows.Forms.PictureBox
    Public WithEvents cmdResetScale As System.Windows.Forms.PictureBox
    Public WithEvents cmdScrollRight As System.Windows.Forms.PictureBox
    Public WithEvents Image7 As System.Windows.Forms.PictureBox
    Public WithEvents cmdScrollDown As System.Windows.Forms.PictureBox
    Public WithEvents Image9 As System.Windows.Forms.PictureBox
    Public WithEvents cmdScrollUp As System.Windows.Forms.PictureBox
    Public WithEvents Image3 As System.Windows.Forms.PictureBox
    Public WithEvents Image4 As System.Windows.Forms.PictureBox
    Public WithEvents imgClose As System.Windows.Forms.PictureBox
    Public WithEvents lblCaption As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picPlot As System.Windows.Forms.Panel
    Public WithEvents txtXAxisMin As System.Windows.Forms.TextBox
    Public WithEvents txtXAxisMax As System.Windows.Forms.TextBox
    Public WithEvents txtYAxisMax As System.Windows.Forms.TextBox
    Public WithEvents txtYAxisMin As System.Windows.Forms.TextBox
    Friend WithEvents lblCursor As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlot))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.chkSplit = New System.Windows.Forms.CheckBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdRescale = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.chkXGridlines = New System.Windows.Forms.CheckBox()
        Me.chkYGridlines = New System.Windows.Forms.CheckBox()
        Me.txtNumXGrid = New System.Windows.Forms.TextBox()
        Me.txtNumYGrid = New System.Windows.Forms.TextBox()
        Me.chkLines = New System.Windows.Forms.CheckBox()
        Me.chkPoints = New System.Windows.Forms.CheckBox()
        Me.chkMarker = New System.Windows.Forms.CheckBox()
        Me.cmdScrollLeft = New System.Windows.Forms.PictureBox()
        Me.cmdResetScale = New System.Windows.Forms.PictureBox()
        Me.cmdScrollRight = New System.Windows.Forms.PictureBox()
        Me.cmdScrollDown = New System.Windows.Forms.PictureBox()
        Me.cmdScrollUp = New System.Windows.Forms.PictureBox()
        Me.imgClose = New System.Windows.Forms.PictureBox()
        Me.txtXAxisMin = New System.Windows.Forms.TextBox()
        Me.txtXAxisMax = New System.Windows.Forms.TextBox()
        Me.txtYAxisMax = New System.Windows.Forms.TextBox()
        Me.txtYAxisMin = New System.Windows.Forms.TextBox()
        Me.Image7 = New System.Windows.Forms.PictureBox()
        Me.Image9 = New System.Windows.Forms.PictureBox()
        Me.Image3 = New System.Windows.Forms.PictureBox()
        Me.Image4 = New System.Windows.Forms.PictureBox()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picPlot = New System.Windows.Forms.Panel()
        Me.lblCursor = New System.Windows.Forms.Label()
        CType(Me.cmdScrollLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdResetScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdScrollRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdScrollDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdScrollUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkLegend
        '
        Me.chkLegend.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLegend.Location = New System.Drawing.Point(466, 278)
        Me.chkLegend.Name = "chkLegend"
        Me.chkLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLegend.Size = New System.Drawing.Size(62, 17)
        Me.chkLegend.TabIndex = 11
        Me.chkLegend.Text = "Legend"
        Me.ToolTip1.SetToolTip(Me.chkLegend, "Show/Hide plot data in window")
        Me.chkLegend.UseVisualStyleBackColor = False
        '
        'chkSplit
        '
        Me.chkSplit.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkSplit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSplit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSplit.Location = New System.Drawing.Point(466, 90)
        Me.chkSplit.Name = "chkSplit"
        Me.chkSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSplit.Size = New System.Drawing.Size(62, 17)
        Me.chkSplit.TabIndex = 2
        Me.chkSplit.Tag = "608"
        Me.chkSplit.Text = "Split"
        Me.ToolTip1.SetToolTip(Me.chkSplit, "Split into separate data series for export")
        Me.chkSplit.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(465, 37)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Close window")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdRescale
        '
        Me.cmdRescale.BackColor = System.Drawing.Color.FromArgb(255, 192, 128)
        Me.cmdRescale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdRescale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRescale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRescale.Location = New System.Drawing.Point(473, 366)
        Me.cmdRescale.Name = "cmdRescale"
        Me.cmdRescale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRescale.Size = New System.Drawing.Size(57, 25)
        Me.cmdRescale.TabIndex = 16
        Me.cmdRescale.Tag = "612"
        Me.cmdRescale.Text = "Rescale"
        Me.ToolTip1.SetToolTip(Me.cmdRescale, "Rescale plot to selected limits")
        Me.cmdRescale.UseVisualStyleBackColor = False
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdExport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.Location = New System.Drawing.Point(465, 62)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExport.Size = New System.Drawing.Size(81, 26)
        Me.cmdExport.TabIndex = 1
        Me.cmdExport.Tag = "1617"
        Me.cmdExport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Export plot data to text file")
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(465, 109)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 26)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Tag = "1407"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPrint, "Print the plot on printer")
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'chkXGridlines
        '
        Me.chkXGridlines.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkXGridlines.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkXGridlines.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkXGridlines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkXGridlines.Location = New System.Drawing.Point(466, 149)
        Me.chkXGridlines.Name = "chkXGridlines"
        Me.chkXGridlines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkXGridlines.Size = New System.Drawing.Size(62, 17)
        Me.chkXGridlines.TabIndex = 4
        Me.chkXGridlines.Tag = "608"
        Me.chkXGridlines.Text = "X Axis"
        Me.ToolTip1.SetToolTip(Me.chkXGridlines, "Display vertical gridlines")
        Me.chkXGridlines.UseVisualStyleBackColor = False
        '
        'chkYGridlines
        '
        Me.chkYGridlines.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkYGridlines.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkYGridlines.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkYGridlines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkYGridlines.Location = New System.Drawing.Point(466, 189)
        Me.chkYGridlines.Name = "chkYGridlines"
        Me.chkYGridlines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkYGridlines.Size = New System.Drawing.Size(62, 17)
        Me.chkYGridlines.TabIndex = 6
        Me.chkYGridlines.Tag = "609"
        Me.chkYGridlines.Text = "Y Axis"
        Me.ToolTip1.SetToolTip(Me.chkYGridlines, "Display horizontal gridlines")
        Me.chkYGridlines.UseVisualStyleBackColor = False
        '
        'txtNumXGrid
        '
        Me.txtNumXGrid.AcceptsReturn = True
        Me.txtNumXGrid.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumXGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumXGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumXGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumXGrid.Location = New System.Drawing.Point(483, 165)
        Me.txtNumXGrid.MaxLength = 0
        Me.txtNumXGrid.Name = "txtNumXGrid"
        Me.txtNumXGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumXGrid.Size = New System.Drawing.Size(25, 20)
        Me.txtNumXGrid.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtNumXGrid, "Number of gridlines to display")
        '
        'txtNumYGrid
        '
        Me.txtNumYGrid.AcceptsReturn = True
        Me.txtNumYGrid.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumYGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumYGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumYGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumYGrid.Location = New System.Drawing.Point(483, 206)
        Me.txtNumYGrid.MaxLength = 0
        Me.txtNumYGrid.Name = "txtNumYGrid"
        Me.txtNumYGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumYGrid.Size = New System.Drawing.Size(25, 20)
        Me.txtNumYGrid.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtNumYGrid, "Number of gridlines to display")
        '
        'chkLines
        '
        Me.chkLines.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLines.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLines.Location = New System.Drawing.Point(466, 227)
        Me.chkLines.Name = "chkLines"
        Me.chkLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLines.Size = New System.Drawing.Size(62, 17)
        Me.chkLines.TabIndex = 8
        Me.chkLines.Text = "Lines"
        Me.ToolTip1.SetToolTip(Me.chkLines, "Connect data points with lines")
        Me.chkLines.UseVisualStyleBackColor = False
        '
        'chkPoints
        '
        Me.chkPoints.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkPoints.Checked = True
        Me.chkPoints.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPoints.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPoints.Location = New System.Drawing.Point(466, 244)
        Me.chkPoints.Name = "chkPoints"
        Me.chkPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPoints.Size = New System.Drawing.Size(62, 17)
        Me.chkPoints.TabIndex = 9
        Me.chkPoints.Text = "Points"
        Me.ToolTip1.SetToolTip(Me.chkPoints, "Show/Hide data points")
        Me.chkPoints.UseVisualStyleBackColor = False
        '
        'chkMarker
        '
        Me.chkMarker.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.chkMarker.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarker.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMarker.Location = New System.Drawing.Point(466, 261)
        Me.chkMarker.Name = "chkMarker"
        Me.chkMarker.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarker.Size = New System.Drawing.Size(62, 17)
        Me.chkMarker.TabIndex = 10
        Me.chkMarker.Text = "Marker"
        Me.ToolTip1.SetToolTip(Me.chkMarker, "Show/Hide series markers")
        Me.chkMarker.UseVisualStyleBackColor = False
        '
        'cmdScrollLeft
        '
        Me.cmdScrollLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdScrollLeft.Image = CType(resources.GetObject("cmdScrollLeft.Image"), System.Drawing.Image)
        Me.cmdScrollLeft.Location = New System.Drawing.Point(465, 419)
        Me.cmdScrollLeft.Name = "cmdScrollLeft"
        Me.cmdScrollLeft.Size = New System.Drawing.Size(25, 26)
        Me.cmdScrollLeft.TabIndex = 24
        Me.cmdScrollLeft.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdScrollLeft, "Scroll left")
        '
        'cmdResetScale
        '
        Me.cmdResetScale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdResetScale.Image = CType(resources.GetObject("cmdResetScale.Image"), System.Drawing.Image)
        Me.cmdResetScale.Location = New System.Drawing.Point(490, 419)
        Me.cmdResetScale.Name = "cmdResetScale"
        Me.cmdResetScale.Size = New System.Drawing.Size(25, 26)
        Me.cmdResetScale.TabIndex = 25
        Me.cmdResetScale.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdResetScale, "Reset to default limits")
        '
        'cmdScrollRight
        '
        Me.cmdScrollRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdScrollRight.Image = CType(resources.GetObject("cmdScrollRight.Image"), System.Drawing.Image)
        Me.cmdScrollRight.Location = New System.Drawing.Point(513, 419)
        Me.cmdScrollRight.Name = "cmdScrollRight"
        Me.cmdScrollRight.Size = New System.Drawing.Size(25, 26)
        Me.cmdScrollRight.TabIndex = 26
        Me.cmdScrollRight.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdScrollRight, "Scroll right")
        '
        'cmdScrollDown
        '
        Me.cmdScrollDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdScrollDown.Image = CType(resources.GetObject("cmdScrollDown.Image"), System.Drawing.Image)
        Me.cmdScrollDown.Location = New System.Drawing.Point(490, 444)
        Me.cmdScrollDown.Name = "cmdScrollDown"
        Me.cmdScrollDown.Size = New System.Drawing.Size(25, 25)
        Me.cmdScrollDown.TabIndex = 28
        Me.cmdScrollDown.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdScrollDown, "Scroll down")
        '
        'cmdScrollUp
        '
        Me.cmdScrollUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdScrollUp.Image = CType(resources.GetObject("cmdScrollUp.Image"), System.Drawing.Image)
        Me.cmdScrollUp.Location = New System.Drawing.Point(490, 394)
        Me.cmdScrollUp.Name = "cmdScrollUp"
        Me.cmdScrollUp.Size = New System.Drawing.Size(25, 25)
        Me.cmdScrollUp.TabIndex = 30
        Me.cmdScrollUp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdScrollUp, "Scroll up")
        '
        'imgClose
        '
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(522, 7)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 33
        Me.imgClose.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgClose, "Close window")
        '
        'txtXAxisMin
        '
        Me.txtXAxisMin.AcceptsReturn = True
        Me.txtXAxisMin.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.txtXAxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXAxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXAxisMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXAxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXAxisMin.Location = New System.Drawing.Point(465, 345)
        Me.txtXAxisMin.MaxLength = 0
        Me.txtXAxisMin.Name = "txtXAxisMin"
        Me.txtXAxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXAxisMin.Size = New System.Drawing.Size(40, 20)
        Me.txtXAxisMin.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtXAxisMin, "Xmin")
        '
        'txtXAxisMax
        '
        Me.txtXAxisMax.AcceptsReturn = True
        Me.txtXAxisMax.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.txtXAxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtXAxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXAxisMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXAxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXAxisMax.Location = New System.Drawing.Point(506, 345)
        Me.txtXAxisMax.MaxLength = 0
        Me.txtXAxisMax.Name = "txtXAxisMax"
        Me.txtXAxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXAxisMax.Size = New System.Drawing.Size(40, 20)
        Me.txtXAxisMax.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtXAxisMax, "XMax")
        '
        'txtYAxisMax
        '
        Me.txtYAxisMax.AcceptsReturn = True
        Me.txtYAxisMax.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.txtYAxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtYAxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYAxisMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYAxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYAxisMax.Location = New System.Drawing.Point(460, 303)
        Me.txtYAxisMax.MaxLength = 0
        Me.txtYAxisMax.Name = "txtYAxisMax"
        Me.txtYAxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYAxisMax.Size = New System.Drawing.Size(40, 20)
        Me.txtYAxisMax.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtYAxisMax, "Ymax")
        '
        'txtYAxisMin
        '
        Me.txtYAxisMin.AcceptsReturn = True
        Me.txtYAxisMin.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.txtYAxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtYAxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYAxisMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYAxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYAxisMin.Location = New System.Drawing.Point(460, 324)
        Me.txtYAxisMin.MaxLength = 0
        Me.txtYAxisMin.Name = "txtYAxisMin"
        Me.txtYAxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYAxisMin.Size = New System.Drawing.Size(40, 20)
        Me.txtYAxisMin.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtYAxisMin, "Ymin")
        '
        'Image7
        '
        Me.Image7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image7.Image = CType(resources.GetObject("Image7.Image"), System.Drawing.Image)
        Me.Image7.Location = New System.Drawing.Point(465, 445)
        Me.Image7.Name = "Image7"
        Me.Image7.Size = New System.Drawing.Size(25, 25)
        Me.Image7.TabIndex = 27
        Me.Image7.TabStop = False
        '
        'Image9
        '
        Me.Image9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image9.Image = CType(resources.GetObject("Image9.Image"), System.Drawing.Image)
        Me.Image9.Location = New System.Drawing.Point(513, 445)
        Me.Image9.Name = "Image9"
        Me.Image9.Size = New System.Drawing.Size(25, 25)
        Me.Image9.TabIndex = 29
        Me.Image9.TabStop = False
        '
        'Image3
        '
        Me.Image3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image3.Image = CType(resources.GetObject("Image3.Image"), System.Drawing.Image)
        Me.Image3.Location = New System.Drawing.Point(465, 394)
        Me.Image3.Name = "Image3"
        Me.Image3.Size = New System.Drawing.Size(25, 25)
        Me.Image3.TabIndex = 31
        Me.Image3.TabStop = False
        '
        'Image4
        '
        Me.Image4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image4.Image = CType(resources.GetObject("Image4.Image"), System.Drawing.Image)
        Me.Image4.Location = New System.Drawing.Point(513, 394)
        Me.Image4.Name = "Image4"
        Me.Image4.Size = New System.Drawing.Size(25, 25)
        Me.Image4.TabIndex = 32
        Me.Image4.TabStop = False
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
        Me.lblCaption.Size = New System.Drawing.Size(506, 19)
        Me.lblCaption.TabIndex = 20
        Me.lblCaption.Text = "Plot"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(468, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Gridlines"
        '
        'picPlot
        '
        Me.picPlot.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.picPlot.Cursor = System.Windows.Forms.Cursors.Cross
        Me.picPlot.Location = New System.Drawing.Point(12, 40)
        Me.picPlot.Name = "picPlot"
        Me.picPlot.Size = New System.Drawing.Size(442, 429)
        Me.picPlot.TabIndex = 0
        '
        'lblCursor
        '
        Me.lblCursor.AutoSize = True
        Me.lblCursor.BackColor = System.Drawing.Color.Transparent
        Me.lblCursor.Location = New System.Drawing.Point(510, 168)
        Me.lblCursor.Name = "lblCursor"
        Me.lblCursor.Size = New System.Drawing.Size(40, 14)
        Me.lblCursor.TabIndex = 34
        Me.lblCursor.Text = "Cursor"
        '
        'frmPlot
        '
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(552, 483)
        Me.Controls.Add(Me.lblCursor)
        Me.Controls.Add(Me.txtYAxisMax)
        Me.Controls.Add(Me.txtXAxisMin)
        Me.Controls.Add(Me.txtYAxisMin)
        Me.Controls.Add(Me.chkLegend)
        Me.Controls.Add(Me.txtXAxisMax)
        Me.Controls.Add(Me.chkSplit)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.picPlot)
        Me.Controls.Add(Me.cmdRescale)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.chkXGridlines)
        Me.Controls.Add(Me.chkYGridlines)
        Me.Controls.Add(Me.txtNumXGrid)
        Me.Controls.Add(Me.txtNumYGrid)
        Me.Controls.Add(Me.chkLines)
        Me.Controls.Add(Me.chkPoints)
        Me.Controls.Add(Me.chkMarker)
        Me.Controls.Add(Me.cmdScrollLeft)
        Me.Controls.Add(Me.cmdResetScale)
        Me.Controls.Add(Me.cmdScrollRight)
        Me.Controls.Add(Me.Image7)
        Me.Controls.Add(Me.cmdScrollDown)
        Me.Controls.Add(Me.Image9)
        Me.Controls.Add(Me.cmdScrollUp)
        Me.Controls.Add(Me.Image3)
        Me.Controls.Add(Me.Image4)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlot"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Plot"
        CType(Me.cmdScrollLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdResetScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdScrollRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdScrollDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdScrollUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
