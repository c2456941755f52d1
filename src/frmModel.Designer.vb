<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModel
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
        Me.lblModel = New System.Windows.Forms.Label
        Me.optModelB = New System.Windows.Forms.RadioButton
        Me.optModelC = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(12, 9)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(140, 13)
        Me.lblModel.TabIndex = 0
        Me.lblModel.Text = "Select the instrument model:"
        '
        'optModelB
        '
        Me.optModelB.AutoSize = True
        Me.optModelB.Location = New System.Drawing.Point(24, 32)
        Me.optModelB.Name = "optModelB"
        Me.optModelB.Size = New System.Drawing.Size(64, 17)
        Me.optModelB.TabIndex = 1
        Me.optModelB.Text = "Model B"
        Me.optModelB.UseVisualStyleBackColor = True
        '
        'optModelC
        '
        Me.optModelC.AutoSize = True
        Me.optModelC.Location = New System.Drawing.Point(24, 55)
        Me.optModelC.Name = "optModelC"
        Me.optModelC.Size = New System.Drawing.Size(64, 17)
        Me.optModelC.TabIndex = 2
        Me.optModelC.Text = "Model C"
        Me.optModelC.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(97, 84)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmModel
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(184, 119)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.optModelB)
        Me.Controls.Add(Me.optModelC)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModel"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IBIS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents optModelB As System.Windows.Forms.RadioButton
    Friend WithEvents optModelC As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
