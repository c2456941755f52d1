Partial Class frmStatic
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatic))
        Me.lblSteps.Location = New System.Drawing.Point(42, 64)
        Me.lblSteps.Name = "lblSteps"
        Me.lblSteps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSteps.Size = New System.Drawing.Size(33, 17)
        Me.lblSteps.TabIndex = 163
        Me.lblSteps.Tag = "52"
        Me.lblSteps.Text = "Steps"
        Me.optLine.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.optLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLine.Location = New System.Drawing.Point(14, 15)
        Me.optLine.Name = "optLine"
        Me.optLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLine.Size = New System.Drawing.Size(52, 16)
        Me.optLine.TabIndex = 67
        Me.optLine.TabStop = True
        Me.optLine.Text = "Line"
        Me.optLine.UseVisualStyleBackColor = False
        Me.optArea.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.optArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.optArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optArea.Location = New System.Drawing.Point(14, 32)
        Me.optArea.Name = "optArea"
        Me.optArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optArea.Size = New System.Drawing.Size(53, 16)
        Me.optArea.TabIndex = 68
        Me.optArea.TabStop = True
        Me.optArea.Text = "Array"
        Me.optArea.UseVisualStyleBackColor = False
        Me.optMap.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.optMap.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMap.Location = New System.Drawing.Point(14, 49)
        Me.optMap.Name = "optMap"
        Me.optMap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMap.Size = New System.Drawing.Size(45, 16)
        Me.optMap.TabIndex = 69
        Me.optMap.TabStop = True
        Me.optMap.Text = "Map"
        Me.optMap.UseVisualStyleBackColor = False
        Me.lblPositionOffsetAutoFind.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionOffsetAutoFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionOffsetAutoFind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionOffsetAutoFind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPositionOffsetAutoFind.Location = New System.Drawing.Point(394, 209)
        Me.lblPositionOffsetAutoFind.Name = "lblPositionOffsetAutoFind"
        Me.lblPositionOffsetAutoFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionOffsetAutoFind.Size = New System.Drawing.Size(72, 17)
        Me.lblPositionOffsetAutoFind.TabIndex = 190
        Me.lblPositionOffsetAutoFind.Tag = "57"
        Me.lblPositionOffsetAutoFind.Text = "X,Y Offset"
        Me.lblPositionRecordedDelta.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionRecordedDelta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionRecordedDelta.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblPositionRecordedDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPositionRecordedDelta.Location = New System.Drawing.Point(339, 304)
        Me.lblPositionRecordedDelta.Name = "lblPositionRecordedDelta"
        Me.lblPositionRecordedDelta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionRecordedDelta.Size = New System.Drawing.Size(15, 19)
        Me.lblPositionRecordedDelta.TabIndex = 174
        Me.lblPositionRecordedDelta.Tag = "62"
        Me.lblPositionRecordedDelta.Text = "D"
        Me.lblPositionRecordedPosition.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionRecordedPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionRecordedPosition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionRecordedPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPositionRecordedPosition.Location = New System.Drawing.Point(351, 246)
        Me.lblPositionRecordedPosition.Name = "lblPositionRecordedPosition"
        Me.lblPositionRecordedPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionRecordedPosition.Size = New System.Drawing.Size(60, 30)
        Me.lblPositionRecordedPosition.TabIndex = 173
        Me.lblPositionRecordedPosition.Tag = "61"
        Me.lblPositionRecordedPosition.Text = "Recorded position"
        Me.lblPositionDelay.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionDelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionDelay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPositionDelay.Location = New System.Drawing.Point(260, 197)
        Me.lblPositionDelay.Name = "lblPositionDelay"
        Me.lblPositionDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionDelay.Size = New System.Drawing.Size(48, 16)
        Me.lblPositionDelay.TabIndex = 172
        Me.lblPositionDelay.Tag = "57"
        Me.lblPositionDelay.Text = "Delay (s)"
        Me.lblPositionDirection.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionDirection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionDirection.ForeColor = System.Drawing.Color.Black
        Me.lblPositionDirection.Location = New System.Drawing.Point(261, 153)
        Me.lblPositionDirection.Name = "lblPositionDirection"
        Me.lblPositionDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionDirection.Size = New System.Drawing.Size(60, 17)
        Me.lblPositionDirection.TabIndex = 171
        Me.lblPositionDirection.Tag = "56"
        Me.lblPositionDirection.Text = "Direction"
        Me.lblPositionPerLine.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionPerLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionPerLine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionPerLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPositionPerLine.Location = New System.Drawing.Point(260, 76)
        Me.lblPositionPerLine.Name = "lblPositionPerLine"
        Me.lblPositionPerLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionPerLine.Size = New System.Drawing.Size(63, 17)
        Me.lblPositionPerLine.TabIndex = 170
        Me.lblPositionPerLine.Tag = "54"
        Me.lblPositionPerLine.Text = "Indents/line"
        Me.lblPositionInterval.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionInterval.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionInterval.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionInterval.ForeColor = System.Drawing.Color.Black
        Me.lblPositionInterval.Location = New System.Drawing.Point(260, 114)
        Me.lblPositionInterval.Name = "lblPositionInterval"
        Me.lblPositionInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionInterval.Size = New System.Drawing.Size(68, 17)
        Me.lblPositionInterval.TabIndex = 169
        Me.lblPositionInterval.Tag = "55"
        Me.lblPositionInterval.Text = "Interval (um)"
        Me.lblPositionOffsetY.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionOffsetY.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionOffsetY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionOffsetY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPositionOffsetY.Location = New System.Drawing.Point(413, 96)
        Me.lblPositionOffsetY.Name = "lblPositionOffsetY"
        Me.lblPositionOffsetY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionOffsetY.Size = New System.Drawing.Size(34, 16)
        Me.lblPositionOffsetY.TabIndex = 168
        Me.lblPositionOffsetY.Tag = "60"
        Me.lblPositionOffsetY.Text = "Y"
        Me.lblPositionOffsetX.BackColor = System.Drawing.Color.Transparent
        Me.lblPositionOffsetX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPositionOffsetX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPositionOffsetX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPositionOffsetX.Location = New System.Drawing.Point(351, 96)
        Me.lblPositionOffsetX.Name = "lblPositionOffsetX"
        Me.lblPositionOffsetX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPositionOffsetX.Size = New System.Drawing.Size(53, 16)
        Me.lblPositionOffsetX.TabIndex = 167
        Me.lblPositionOffsetX.Tag = "59"
        Me.lblPositionOffsetX.Text = "Offset X"
        Me.imgHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(558, 457)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(26, 26)
        Me.imgHelp.TabIndex = 193
        Me.imgHelp.TabStop = False
        Me.imgClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(567, 9)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(21, 20)
        Me.imgClose.TabIndex = 194
        Me.imgClose.TabStop = False
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCaption.Location = New System.Drawing.Point(11, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(550, 19)
        Me.lblCaption.TabIndex = 97
        Me.lblCaption.Text = "Scheduled Test"
        Me.AcceptButton = Nothing
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(598, 498)
        Me.Controls.Add(Me.cmdTestStop)
        Me.Controls.Add(Me.cmdStaticTest)
        Me.Controls.Add(Me.cmdTabAnalysis)
        Me.Controls.Add(Me.cmdTabDetails)
        Me.Controls.Add(Me.cmdTabAcquisition)
        Me.Controls.Add(Me.cmdTabPosition)
        Me.Controls.Add(Me.cmdTabSpecial)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPlot)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdData)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.imgClose)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.fraAcquisition)
        Me.Controls.Add(Me.fraSpecial)
        Me.Controls.Add(Me.fraDetails)
        Me.Controls.Add(Me.fraPosition)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStatic"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Static"
        Me.fraScratch.ResumeLayout(False)
        Me.fraScratch.PerformLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraAcquisition.ResumeLayout(False)
        Me.fraAcquisition.PerformLayout()
        Me.fraCantilever.ResumeLayout(False)
        Me.fraCantilever.PerformLayout()
        Me.fraProbe.ResumeLayout(False)
        Me.fraProbe.PerformLayout()
        Me.fraIndenter.ResumeLayout(False)
        Me.fraIndenter.PerformLayout()
        Me.fraRheology.ResumeLayout(False)
        Me.fraRheology.PerformLayout()
        CType(Me.imgIndenter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDetails.ResumeLayout(False)
        Me.fraDetails.PerformLayout()
        Me.fraSpecimen.ResumeLayout(False)
        Me.fraSpecimen.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSpecial.ResumeLayout(False)
        Me.fraGeneralInput.ResumeLayout(False)
        Me.fraWear.ResumeLayout(False)
        Me.fraWear.PerformLayout()
        Me.fraPosition.ResumeLayout(False)
        Me.fraPosition.PerformLayout()
        Me.fraMapFile.ResumeLayout(False)
        Me.fraMapFile.PerformLayout()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
