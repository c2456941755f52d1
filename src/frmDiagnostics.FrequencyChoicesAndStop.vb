' Fills the oscillation maximum-frequency dropdown with power-of-two multiples of the test's
' oscillation resolution, and handles the actuator stop button.
Option Explicit On

Partial Friend Class frmDiagnostics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Offers multiples from 1024 down to 2, largest first, keeping each only if it is below 130.
    ''' For example, a resolution of 1 rejects 1024 through 256 and lists 128, 64, 32, 16, 8, 4, 2,
    ''' 1.
    ''' </summary>
    Private Sub SetupFrequencyChoices()
        ' Clearing first keeps repeated calls from duplicating entries.
        cmbOscillateMaxFrequency.Items.Clear()
        If (1024 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(1024 * Test.OscillateResolution))
        If (512 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(512 * Test.OscillateResolution))
        If (256 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(256 * Test.OscillateResolution))
        If (128 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(128 * Test.OscillateResolution))
        If (64 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(64 * Test.OscillateResolution))
        If (32 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(32 * Test.OscillateResolution))
        If (16 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(16 * Test.OscillateResolution))
        If (8 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(8 * Test.OscillateResolution))
        If (4 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(4 * Test.OscillateResolution))
        If (2 * Test.OscillateResolution < 130) Then cmbOscillateMaxFrequency.Items.Add(CStr(2 * Test.OscillateResolution))
        ' Added without the 130 check, so the list always has at least this one entry.
        cmbOscillateMaxFrequency.Items.Add(CStr(1 * Test.OscillateResolution))

    End Sub


    '----------------------------------------------------------------------
    '----------------------------------------------------------------------
    'ACTUATOR STOP
    Private Sub cmdActuatorStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActuatorStop.Click
        ' The stop command runs between a True and a False call to SetButtonPermissions.
        SetButtonPermissions(True)
        CommandActuatorStop()
        SetButtonPermissions(False)
    End Sub

End Class
