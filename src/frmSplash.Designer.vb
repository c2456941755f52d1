Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSplash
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
	Public WithEvents cmdAcknowledgements As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdLicence As System.Windows.Forms.Button
	Public WithEvents lblTitle1 As System.Windows.Forms.Label
	Public WithEvents lblProgramVersion As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAcknowledgements = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdLicence = New System.Windows.Forms.Button
        Me.lblTitle1 = New System.Windows.Forms.Label
        Me.lblProgramVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdAcknowledgements
        '
        Me.cmdAcknowledgements.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAcknowledgements.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAcknowledgements.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAcknowledgements.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAcknowledgements.Image = CType(resources.GetObject("cmdAcknowledgements.Image"), System.Drawing.Image)
        Me.cmdAcknowledgements.Location = New System.Drawing.Point(297, 330)
        Me.cmdAcknowledgements.Name = "cmdAcknowledgements"
        Me.cmdAcknowledgements.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAcknowledgements.Size = New System.Drawing.Size(81, 26)
        Me.cmdAcknowledgements.TabIndex = 7
        Me.cmdAcknowledgements.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAcknowledgements.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(297, 17)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdLicence
        '
        Me.cmdLicence.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdLicence.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdLicence.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLicence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLicence.Image = CType(resources.GetObject("cmdLicence.Image"), System.Drawing.Image)
        Me.cmdLicence.Location = New System.Drawing.Point(297, 298)
        Me.cmdLicence.Name = "cmdLicence"
        Me.cmdLicence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLicence.Size = New System.Drawing.Size(81, 26)
        Me.cmdLicence.TabIndex = 2
        Me.cmdLicence.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLicence.UseVisualStyleBackColor = False
        '
        'lblTitle1
        '
        Me.lblTitle1.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTitle1.Location = New System.Drawing.Point(51, 272)
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle1.Size = New System.Drawing.Size(290, 23)
        Me.lblTitle1.TabIndex = 6
        Me.lblTitle1.Text = "****"
        Me.lblTitle1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgramVersion
        '
        Me.lblProgramVersion.AutoSize = True
        Me.lblProgramVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblProgramVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgramVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramVersion.ForeColor = System.Drawing.Color.LightSlateGray
        Me.lblProgramVersion.Location = New System.Drawing.Point(29, 360)
        Me.lblProgramVersion.Name = "lblProgramVersion"
        Me.lblProgramVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgramVersion.Size = New System.Drawing.Size(55, 16)
        Me.lblProgramVersion.TabIndex = 5
        Me.lblProgramVersion.Text = "Version"
        '
        'frmSplash
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(400, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdAcknowledgements)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdLicence)
        Me.Controls.Add(Me.lblTitle1)
        Me.Controls.Add(Me.lblProgramVersion)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(14, 91)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Splash"
        Me.TransparencyKey = System.Drawing.Color.White
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
