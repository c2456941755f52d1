<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProgress = New System.Windows.Forms.Label
        Me.UsrProgressBar = New ClassLibrary1.usrProgressBar
        Me.lblProgressValueLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(12, 9)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(296, 28)
        Me.lblProgress.TabIndex = 0
        '
        'UsrProgressBar
        '
        Me.UsrProgressBar.Location = New System.Drawing.Point(12, 40)
        Me.UsrProgressBar.Name = "UsrProgressBar"
        Me.UsrProgressBar.Size = New System.Drawing.Size(296, 18)
        Me.UsrProgressBar.TabIndex = 1
        '
        'lblProgressValueLabel
        '
        Me.lblProgressValueLabel.Location = New System.Drawing.Point(12, 62)
        Me.lblProgressValueLabel.Name = "lblProgressValueLabel"
        Me.lblProgressValueLabel.Size = New System.Drawing.Size(296, 14)
        Me.lblProgressValueLabel.TabIndex = 2
        '
        'frmProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.UsrProgressBar)
        Me.Controls.Add(Me.lblProgressValueLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgress"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IBIS"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents UsrProgressBar As ClassLibrary1.usrProgressBar
    Friend WithEvents lblProgressValueLabel As System.Windows.Forms.Label
End Class
