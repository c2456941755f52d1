<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatch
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
	Public WithEvents chkReview As System.Windows.Forms.CheckBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents lstParFiles As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents cmdRun As System.Windows.Forms.Button
	Public WithEvents cmdOpen As System.Windows.Forms.Button
	Public WithEvents lstBatchContents As System.Windows.Forms.ListBox
    Public WithEvents dirParFolders As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents cmdStop As System.Windows.Forms.Button
	Public WithEvents cmdSelectAll As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents imgHelp As System.Windows.Forms.PictureBox
	Public WithEvents lblCaption As System.Windows.Forms.Label
	Public WithEvents imgClose As System.Windows.Forms.PictureBox
	Public WithEvents lblParFileSelection As System.Windows.Forms.Label
	Public WithEvents lblbatfile As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatch))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkReview = New System.Windows.Forms.CheckBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdRun = New System.Windows.Forms.Button
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lstParFiles = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.lstBatchContents = New System.Windows.Forms.ListBox
        Me.dirParFolders = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.imgHelp = New System.Windows.Forms.PictureBox
        Me.lblCaption = New System.Windows.Forms.Label
        Me.imgClose = New System.Windows.Forms.PictureBox
        Me.lblParFileSelection = New System.Windows.Forms.Label
        Me.lblbatfile = New System.Windows.Forms.Label
        Me.txtDefaultBatchDelay = New System.Windows.Forms.MaskedTextBox
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkReview
        '
        Me.chkReview.BackColor = System.Drawing.Color.White
        Me.chkReview.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReview.Location = New System.Drawing.Point(152, 104)
        Me.chkReview.Name = "chkReview"
        Me.chkReview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReview.Size = New System.Drawing.Size(17, 17)
        Me.chkReview.TabIndex = 9
        Me.chkReview.Text = "Check1"
        Me.ToolTip1.SetToolTip(Me.chkReview, "Review positions only")
        Me.chkReview.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(326, 32)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 26)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Return to main menu")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(326, 88)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 26)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Tag = "1403"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save batch file")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
        Me.cmdAdd.Location = New System.Drawing.Point(156, 313)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(81, 26)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Tag = "1615"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Add file to list")
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdRemove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemove.Image = CType(resources.GetObject("cmdRemove.Image"), System.Drawing.Image)
        Me.cmdRemove.Location = New System.Drawing.Point(156, 338)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(81, 26)
        Me.cmdRemove.TabIndex = 6
        Me.cmdRemove.Tag = "1616"
        Me.cmdRemove.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRemove, "Remove file from list")
        Me.cmdRemove.UseVisualStyleBackColor = False
        '
        'cmdRun
        '
        Me.cmdRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdRun.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRun.Image = CType(resources.GetObject("cmdRun.Image"), System.Drawing.Image)
        Me.cmdRun.Location = New System.Drawing.Point(239, 119)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRun.Size = New System.Drawing.Size(81, 26)
        Me.cmdRun.TabIndex = 3
        Me.cmdRun.Tag = "1614"
        Me.cmdRun.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRun, "Start testing from batch list")
        Me.cmdRun.UseVisualStyleBackColor = False
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOpen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
        Me.cmdOpen.Location = New System.Drawing.Point(326, 64)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(81, 26)
        Me.cmdOpen.TabIndex = 1
        Me.cmdOpen.Tag = "1406"
        Me.cmdOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdOpen, "Open a batch (lst) file")
        Me.cmdOpen.UseVisualStyleBackColor = False
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.Location = New System.Drawing.Point(326, 119)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(81, 26)
        Me.cmdStop.TabIndex = 4
        Me.cmdStop.Tag = "1664"
        Me.cmdStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Stop testing")
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSelectAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectAll.Image = CType(resources.GetObject("cmdSelectAll.Image"), System.Drawing.Image)
        Me.cmdSelectAll.Location = New System.Drawing.Point(239, 313)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll.Size = New System.Drawing.Size(81, 26)
        Me.cmdSelectAll.TabIndex = 7
        Me.cmdSelectAll.Tag = "902"
        Me.cmdSelectAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSelectAll, "Select all files in list")
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(168, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Review only"
        Me.ToolTip1.SetToolTip(Me.Label3, "Review positions only")
        '
        'lstParFiles
        '
        Me.lstParFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lstParFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstParFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstParFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstParFiles.FormattingEnabled = True
        Me.lstParFiles.Location = New System.Drawing.Point(15, 165)
        Me.lstParFiles.Name = "lstParFiles"
        Me.lstParFiles.Pattern = "*.*"
        Me.lstParFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstParFiles.Size = New System.Drawing.Size(129, 186)
        Me.lstParFiles.TabIndex = 11
        '
        'lstBatchContents
        '
        Me.lstBatchContents.BackColor = System.Drawing.SystemColors.Window
        Me.lstBatchContents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstBatchContents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstBatchContents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstBatchContents.ItemHeight = 14
        Me.lstBatchContents.Location = New System.Drawing.Point(155, 165)
        Me.lstBatchContents.Name = "lstBatchContents"
        Me.lstBatchContents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstBatchContents.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstBatchContents.Size = New System.Drawing.Size(253, 144)
        Me.lstBatchContents.TabIndex = 8
        '
        'dirParFolders
        '
        Me.dirParFolders.BackColor = System.Drawing.SystemColors.Window
        Me.dirParFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.dirParFolders.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dirParFolders.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dirParFolders.FormattingEnabled = True
        Me.dirParFolders.IntegralHeight = False
        Me.dirParFolders.Location = New System.Drawing.Point(15, 35)
        Me.dirParFolders.Name = "dirParFolders"
        Me.dirParFolders.Size = New System.Drawing.Size(129, 111)
        Me.dirParFolders.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(155, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(62, 19)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "hh:mm:ss"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(155, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(35, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Delay"
        '
        'imgHelp
        '
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(382, 339)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgHelp.TabIndex = 19
        Me.imgHelp.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(11, 7)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(374, 19)
        Me.lblCaption.TabIndex = 13
        Me.lblCaption.Text = "Batch"
        '
        'imgClose
        '
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(391, 3)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 20
        Me.imgClose.TabStop = False
        '
        'lblParFileSelection
        '
        Me.lblParFileSelection.BackColor = System.Drawing.Color.Transparent
        Me.lblParFileSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParFileSelection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParFileSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParFileSelection.Location = New System.Drawing.Point(14, 147)
        Me.lblParFileSelection.Name = "lblParFileSelection"
        Me.lblParFileSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParFileSelection.Size = New System.Drawing.Size(49, 17)
        Me.lblParFileSelection.TabIndex = 12
        Me.lblParFileSelection.Text = "Test files"
        '
        'lblbatfile
        '
        Me.lblbatfile.BackColor = System.Drawing.Color.Transparent
        Me.lblbatfile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblbatfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbatfile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblbatfile.Location = New System.Drawing.Point(160, 148)
        Me.lblbatfile.Name = "lblbatfile"
        Me.lblbatfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblbatfile.Size = New System.Drawing.Size(169, 17)
        Me.lblbatfile.TabIndex = 11
        Me.lblbatfile.Text = "Batch file contents:"
        '
        'txtDefaultBatchDelay
        '
        Me.txtDefaultBatchDelay.Location = New System.Drawing.Point(152, 58)
        Me.txtDefaultBatchDelay.Mask = "00:00:00"
        Me.txtDefaultBatchDelay.Name = "txtDefaultBatchDelay"
        Me.txtDefaultBatchDelay.Size = New System.Drawing.Size(54, 20)
        Me.txtDefaultBatchDelay.TabIndex = 8
        '
        'frmBatch
        '
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(420, 377)
        Me.Controls.Add(Me.txtDefaultBatchDelay)
        Me.Controls.Add(Me.chkReview)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lstParFiles)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.lstBatchContents)
        Me.Controls.Add(Me.dirParFolders)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblParFileSelection)
        Me.Controls.Add(Me.lblbatfile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBatch"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Batch"
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDefaultBatchDelay As System.Windows.Forms.MaskedTextBox
#End Region 
End Class
