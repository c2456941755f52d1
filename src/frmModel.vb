''' <summary>
''' Asked at start when both IbisB.ini and IbisC.ini exist. The caller reads optModelB and
''' optModelC after the dialog; with neither chosen no parameter file is used.
''' </summary>
Public Class frmModel

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
