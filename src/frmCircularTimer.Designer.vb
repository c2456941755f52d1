<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCircularTimer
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
        Me.UsrCircularTimer1 = New ClassLibrary1.usrCircularTimer
        Me.lblProgress = New System.Windows.Forms.Label
        Me.lblScanNumber = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'UsrCircularTimer1
        '
        Me.UsrCircularTimer1.Location = New System.Drawing.Point(12, 25)
        Me.UsrCircularTimer1.Name = "UsrCircularTimer1"
        Me.UsrCircularTimer1.Size = New System.Drawing.Size(33, 34)
        Me.UsrCircularTimer1.TabIndex = 0
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(12, 62)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(39, 13)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Label1"
        '
        'lblScanNumber
        '
        Me.lblScanNumber.AutoSize = True
        Me.lblScanNumber.Location = New System.Drawing.Point(12, 4)
        Me.lblScanNumber.Name = "lblScanNumber"
        Me.lblScanNumber.Size = New System.Drawing.Size(39, 13)
        Me.lblScanNumber.TabIndex = 2
        Me.lblScanNumber.Text = "Label1"
        '
        'frmCircularTimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(132, 96)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblScanNumber)
        Me.Controls.Add(Me.UsrCircularTimer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCircularTimer"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Timer"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UsrCircularTimer1 As ClassLibrary1.usrCircularTimer
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblScanNumber As System.Windows.Forms.Label
End Class
