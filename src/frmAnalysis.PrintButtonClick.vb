' Handles the print-results button by writing the chosen report type to State.TestTempFile in
' overwrite mode, then either printing that file or telling the user where it was saved.
Option Strict Off
Option Explicit On

Partial Friend Class frmAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub cmdPrintResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintResults.Click

        ' Disabled while the report is built, so a second click can't start another run; it is
        ' re-enabled at the end.
        cmdPrintResults.Enabled = False

        If optDetailed.Checked Then
            Call PrintResults("Overwrite", "Detail")
        End If
        If optSummary.Checked Then
            Call PrintResults("Overwrite", "Summary")
        End If
        If optLineSummary.Checked Then
            Call PrintResults("Overwrite", "LineSummary")
        End If

        If optISO14577.Checked Then
            Call PrintResults("Overwrite", "ISO14577")
        End If

        If optCommentSummary.Checked Then
            Call PrintResults("Overwrite", "Comments")
        End If

        If optOPfC.Checked Then
            Call PrintResults("Overwrite", "OPfC")
        End If

        ' The report is already on disk either way; this checkbox only decides whether it is also
        ' printed.
        If chkPrinter.Checked Then
            Call PrintDiskFile(State.TestTempFile)
            Call DisplayMessage("Report file sent to printer. " & vbCrLf & State.TestTempFile, 0, "Report")
        Else
            Call DisplayMessage("Report saved as file: " & State.TestTempFile, 0, "Report")
        End If

        cmdPrintResults.Enabled = True

    End Sub

End Class
