Option Strict Off
Option Explicit On

Imports System.Threading
Imports Microsoft.VisualBasic.Compatibility
Imports NationalInstruments.DAQmx

Partial Module mod_Utilities
#Region "MDI menu sates and timer calls "
    ''' <summary>
    ''' Returns True for every state. A TimerState other than "Update", "Enabled" or "Disabled"
    ''' matches no case and changes nothing.
    ''' </summary>
    Function InstrumentTimer(ByRef TimerState As String) As Boolean
        'Timer called to update Indenter Position counter and reset timer control value
        '==========================================================================

        InstrumentTimer = True
        Select Case TimerState
            Case "Update"
                'Get position , update current position display, and redraw
                'The main form timer is enabled from the frmInstrument form timer.
                'This timer disables itself at the end of every tick event
                State.ShaftPosition = DepthSensor.ReadStaticValue
                ' The position is read once, so the stored value and the display show the same
                ' reading.
                DisplayIndenterPosition(State.ShaftPosition)
                DisplaySensorReadings()

                'Get all other pending windows events (forms repaint)
                Application.DoEvents()
            Case "Enabled"

                ' The interval is set before enabling so the first tick already uses it. An
                ' interval below 1 ms is rejected by the timer.
                frmMainMenu.tmrInstrument.Interval = Setup.MainMenuTimerInterval 'ms
                frmMainMenu.tmrInstrument.Enabled = True
                frmMainMenu.fraForce.Enabled = True
                frmMainMenu.fraDepth.Enabled = True
                frmMainMenu.lblCurrentForce.Enabled = True
                frmMainMenu.lblCurrentDepth.Enabled = True
                frmInstrument.chkEnableRemote.Enabled = True
            ' Must switch off exactly the controls that "Enabled" switches on, so the two branches
            ' stay matched.
            Case "Disabled"

                frmMainMenu.tmrInstrument.Enabled = False
                frmMainMenu.tmrInstrument.Stop()
                frmMainMenu.fraForce.Enabled = False
                frmMainMenu.fraDepth.Enabled = False
                frmMainMenu.lblCurrentForce.Enabled = False
                frmMainMenu.lblCurrentDepth.Enabled = False
                frmInstrument.chkEnableRemote.Enabled = False
        End Select
    End Function

#End Region
End Module
