' Drives the diagnostics form's digital I/O panel, where eight checkboxes (chk0 to chk7) mirror
' the bits of one output port and eight labels (lbl0 to lbl7) name those bits. InitialisePort
' copies the held byte for port A, C, DH or DL onto the checkboxes and relabels the bits for the
' configured application. Toggling any checkbox then runs WritePort, which rebuilds the byte from
' the boxes, stores it back in the matching mbytPort field and sends it out with DigitalOut. The
' checkboxes therefore start from whatever the mbytPort fields hold, not from a hardware read.
' ReadPort separately samples input port B with DigitalIn and shows it as two binary nibbles plus
' hex.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
#Const GPIBInterface = 1
Partial Friend Class frmDiagnostics
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Designer-declared controls for the lateral force, temperature and calibrator panels; none of
	''' them are referenced by the port routines in this file.
	''' </summary>
	Public WithEvents optLateralRangeSwitchB As System.Windows.Forms.RadioButton
	Public WithEvents optLateralRangeSwitchA As System.Windows.Forms.RadioButton
	Public WithEvents cmdScratchZero As System.Windows.Forms.Button
	Public WithEvents lblLateralForceVoltage As System.Windows.Forms.Label
	Public WithEvents fraLateralForce As System.Windows.Forms.GroupBox
	Public WithEvents cmbDReference As System.Windows.Forms.ComboBox
	Public WithEvents txtSetForceTo As System.Windows.Forms.TextBox
	Public WithEvents chkReverse As System.Windows.Forms.CheckBox
	Public WithEvents lblTemperature As System.Windows.Forms.Label
	Public WithEvents fraTemp As System.Windows.Forms.GroupBox
	Public WithEvents fraCalibrator As System.Windows.Forms.GroupBox
	Public WithEvents lblCalibrator As System.Windows.Forms.Label
#End Region 

    ''' <summary>
    ''' Expects PortNumber to be "A", "C", "DH" or "DL". Any other string leaves DigitalTempValue
    ''' empty, so no nibble matches, all eight checkboxes end up cleared and the labels stay as they
    ''' were. Setting Checked raises CheckStateChanged, so callers need IsInitializing set to True,
    ''' or every box that changes calls WritePort with a half-updated pattern.
    ''' </summary>
    Private Sub InitialisePort(ByVal PortNumber As String)
        Dim DigitalHighLow As String
        Dim DigitalLowLow As String
        Dim DigitalLowValue As Integer
        Dim DigitalTempValue As String
        Dim DigitalHighByte As String
        Dim DigitalLowByte As String

        'Function to set appropriate labels and checkboxes for selected port
        DigitalHighLow = ""
        DigitalLowLow = ""
        DigitalLowValue = 0
        DigitalTempValue = ""

        Select Case PortNumber
            Case "A"
                ' Hex gives uppercase digits with no leading zero, so PadLeft turns 5 into "05".
                ' The two characters are then always read as the high and low nibble.
                DigitalTempValue = Hex(mbytPortA).PadLeft(2, "0"c)
            Case "C"
                DigitalTempValue = Hex(mbytPortC).PadLeft(2, "0"c)
            Case "DH"
                DigitalTempValue = Hex(mbytPortDH).PadLeft(2, "0"c)
            Case "DL"
                DigitalTempValue = Hex(mbytPortDL).PadLeft(2, "0"c)
        End Select

        ' Worked example: a held value of 165 gives "A5", so the high digit is "A" and the low
        ' digit is "5". Only the first two characters are ever examined.
        DigitalHighByte = Mid(DigitalTempValue, 1, 1)
        DigitalLowByte = Mid(DigitalTempValue, 2, 1)

        ' Maps the high hex digit to its four bits, most significant first, so "A" becomes "1010".
        Select Case DigitalHighByte
            Case "F"
                DigitalHighLow = "1111"
            Case "E"
                DigitalHighLow = "1110"
            Case "D"
                DigitalHighLow = "1101"
            Case "C"
                DigitalHighLow = "1100"
            Case "B"
                DigitalHighLow = "1011"
            Case "A"
                DigitalHighLow = "1010"
            Case "9"
                DigitalHighLow = "1001"
            Case "8"
                DigitalHighLow = "1000"
            Case "7"
                DigitalHighLow = "0111"
            Case "6"
                DigitalHighLow = "0110"
            Case "5"
                DigitalHighLow = "0101"
            Case "4"
                DigitalHighLow = "0100"
            Case "3"
                DigitalHighLow = "0011"
            Case "2"
                DigitalHighLow = "0010"
            Case "1"
                DigitalHighLow = "0001"
            Case "0"
                DigitalHighLow = "0000"
        End Select

        ' Character 1 of the high nibble is bit 7 of the byte. For "1010", chk7 and chk5 are set
        ' while chk6 and chk4 are cleared.
        If Mid(DigitalHighLow, 1, 1) = "1" Then
            chk7.Checked = True
        Else
            chk7.Checked = False
        End If

        If Mid(DigitalHighLow, 2, 1) = "1" Then
            chk6.Checked = True
        Else
            chk6.Checked = False
        End If

        If Mid(DigitalHighLow, 3, 1) = "1" Then
            chk5.Checked = True
        Else
            chk5.Checked = False
        End If

        If Mid(DigitalHighLow, 4, 1) = "1" Then
            chk4.Checked = True
        Else
            chk4.Checked = False
        End If

        ' Same mapping for the low digit; "5" becomes "0101".
        Select Case DigitalLowByte
            Case "F"
                DigitalLowLow = "1111"
            Case "E"
                DigitalLowLow = "1110"
            Case "D"
                DigitalLowLow = "1101"
            Case "C"
                DigitalLowLow = "1100"
            Case "B"
                DigitalLowLow = "1011"
            Case "A"
                DigitalLowLow = "1010"
            Case "9"
                DigitalLowLow = "1001"
            Case "8"
                DigitalLowLow = "1000"
            Case "7"
                DigitalLowLow = "0111"
            Case "6"
                DigitalLowLow = "0110"
            Case "5"
                DigitalLowLow = "0101"
            Case "4"
                DigitalLowLow = "0100"
            Case "3"
                DigitalLowLow = "0011"
            Case "2"
                DigitalLowLow = "0010"
            Case "1"
                DigitalLowLow = "0001"
            Case "0"
                DigitalLowLow = "0000"
        End Select

        ' Low-nibble characters 1 to 4 are bits 3 down to 0. "0101" checks chk2 and chk0 only, so
        ' 165 shows as boxes 7, 5, 2 and 0.
        If Mid(DigitalLowLow, 1, 1) = "1" Then
            chk3.Checked = True
        Else
            chk3.Checked = False
        End If

        If Mid(DigitalLowLow, 2, 1) = "1" Then
            chk2.Checked = True
        Else
            chk2.Checked = False
        End If

        If Mid(DigitalLowLow, 3, 1) = "1" Then
            chk1.Checked = True
        Else
            chk1.Checked = False
        End If

        If Mid(DigitalLowLow, 4, 1) = "1" Then
            chk0.Checked = True
        Else
            chk0.Checked = False
        End If

        ' Bit labels depend on both the port and Setup.SoftwareApplication. Only "IBIS", "MFR" and
        ' "UMIS" are handled; any other application value keeps whatever labels were already
        ' shown.
        Select Case PortNumber
            Case "A"
                Select Case (Setup.SoftwareApplication)
                    Case "IBIS", "MFR"
                        lbl7.Text = "CS0"
                        lbl6.Text = "CS1"
                        lbl5.Text = "DAC CLK"
                        lbl4.Text = "DAC DATA"
                        lbl3.Text = "OPTION HI"
                        lbl2.Text = "DAC_LE"
                        ' The name of bit 1 on port A follows Actuator.DriverCommandLogic: RAMP
                        ' when it is True, CANCEL RAMP otherwise.
                        If Actuator.DriverCommandLogic Then
                            lbl1.Text = "RAMP"
                        Else
                            lbl1.Text = "CANCEL RAMP"
                        End If
                        lbl0.Text = "F CONTROL"
                    Case "UMIS"
                        lbl7.Text = "CAPTURE"
                        lbl6.Text = "--"
                        lbl5.Text = "ABORT"
                        lbl4.Text = "CANCEL"
                        lbl3.Text = "START"
                        lbl2.Text = "AD RAMP"
                        lbl1.Text = "SWITCH 2"
                        lbl0.Text = "SWITCH 1"
                End Select
            Case "C"
                Select Case (Setup.SoftwareApplication)
                    Case "IBIS", "MFR"
                        lbl7.Text = "XY ON"
                        lbl6.Text = "Z ON"
                        lbl5.Text = "Z TRIG"
                        lbl4.Text = "Depth HI"
                        lbl3.Text = "Y TRIG"
                        lbl2.Text = "XYZ DIR"
                        lbl1.Text = "X TRIG"
                        lbl0.Text = "Force Hi"
                    Case "UMIS"
                        lbl7.Text = "SPEED LO"
                        lbl6.Text = "T ON"
                        lbl5.Text = "T DIR"
                        lbl4.Text = "T TRIG"
                        lbl3.Text = "Y TRIG"
                        lbl2.Text = "Z ON"
                        lbl1.Text = "Z DIR"
                        lbl0.Text = "Z_TRIG"
                End Select
            Case "DH"
                Select Case (Setup.SoftwareApplication)
                    Case "IBIS", "MFR"
                        ' Port DH has no named signals for IBIS/MFR, and port DL has none for
                        ' UMIS, so every bit shows "--" in those cases.
                        lbl7.Text = "--"
                        lbl6.Text = "--"
                        lbl5.Text = "--"
                        lbl4.Text = "--"
                        lbl3.Text = "--"
                        lbl2.Text = "--"
                        lbl1.Text = "--"
                        lbl0.Text = "--"
                    Case "UMIS"
                        lbl7.Text = "CS1"
                        lbl6.Text = "CS0"
                        lbl5.Text = "X/Y ON"
                        lbl4.Text = "X/Y DIR"
                        lbl3.Text = "X TRIG"
                        lbl2.Text = "DAC NLE"
                        lbl1.Text = "DAC CLK"
                        lbl0.Text = "DAC DATA"
                End Select
            Case "DL"
                Select Case (Setup.SoftwareApplication)
                    Case "IBIS", "MFR"
                        lbl7.Text = "T ON"
                        lbl6.Text = "T DIR"
                        lbl5.Text = "T TRIG"
                        lbl4.Text = "D2HIGH"
                        lbl3.Text = "Y ON"
                        lbl2.Text = "Y DIR"
                        lbl1.Text = "Y TRIG"
                        lbl0.Text = "F2HIGH"
                    Case "UMIS"
                        lbl7.Text = "--"
                        lbl6.Text = "--"
                        lbl5.Text = "--"
                        lbl4.Text = "--"
                        lbl3.Text = "--"
                        lbl2.Text = "--"
                        lbl1.Text = "--"
                        lbl0.Text = "--"
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Rebuilds the byte from the eight checkboxes using weights 128 down to 1, so chk7 is the most
    ''' significant bit. For example, chk7, chk5 and chk0 checked give 128+32+1 = 161, the same
    ''' layout InitialisePort decodes.
    ''' </summary>
    Private Sub WritePort()
        Dim DigitalLowValue As Integer

        'Function to write appropriate port
        DigitalLowValue = 0

        If (chk7.Checked) Then
            DigitalLowValue = DigitalLowValue + 128
        End If

        If (chk6.Checked) Then
            DigitalLowValue = DigitalLowValue + 64
        End If

        If (chk5.Checked) Then
            DigitalLowValue = DigitalLowValue + 32
        End If

        If (chk4.Checked) Then
            DigitalLowValue = DigitalLowValue + 16
        End If

        If (chk3.Checked) Then
            DigitalLowValue = DigitalLowValue + 8
        End If

        If (chk2.Checked) Then
            DigitalLowValue = DigitalLowValue + 4
        End If

        If (chk1.Checked) Then
            DigitalLowValue = DigitalLowValue + 2
        End If

        If (chk0.Checked) Then
            DigitalLowValue = DigitalLowValue + 1
        End If

        ' With Option Strict Off the integer is converted implicitly, so the label shows the
        ' decimal value, for example "161".
        lblDigitalValue.Text = DigitalLowValue

        ' The four port tests are independent, so every checked port option is stored and written.
        ' The mbytPort field is updated before DigitalOut, so a later InitialisePort call shows
        ' the value last sent.
        If optPortA.Checked Then
            mbytPortA = DigitalLowValue
            DigitalOut(PIO_A, mbytPortA)
        End If

        If optPortC.Checked Then
            mbytPortC = DigitalLowValue
            DigitalOut(PIO_C, mbytPortC)
        End If

        If optPortDH.Checked Then
            mbytPortDH = DigitalLowValue
            DigitalOut(PIO_DH, mbytPortDH)
        End If

        If optPortDL.Checked Then
            mbytPortDL = DigitalLowValue
            DigitalOut(PIO_DL, mbytPortDL)
        End If

    End Sub

    ''' <summary>
    ''' Reads input port B through DigitalIn, keeps the result in mbytPortB and shows it in
    ''' lblBinaryOut. It leaves the checkboxes and bit labels of the output ports untouched.
    ''' </summary>
    Private Sub ReadPort()
        Dim DigitalHighLow As String
        Dim DigitalLowLow As String
        Dim DigitalLowValue As Integer
        Dim DigitalTempValue As String

        'Function to read appropriate port
        DigitalLowValue = 0
        DigitalHighLow = " "
        DigitalLowLow = " "
        DigitalTempValue = " "

        mbytPortB = DigitalLowValue
        mbytPortB = DigitalIn(PIO_B)

        ' Same hex-to-nibble decoding as InitialisePort. The two-digit padding keeps values below
        ' 16 from being read as a high nibble.
        DigitalTempValue = Hex(mbytPortB).PadLeft(2, "0"c)
        Dim DigitalHighByte As String = Mid(DigitalTempValue, 1, 1)
        Dim DigitalLowByte As String = Mid(DigitalTempValue, 2, 1)

        Select Case (DigitalHighByte)
            Case "F"
                DigitalHighLow = "1111"
            Case "E"
                DigitalHighLow = "1110"
            Case "D"
                DigitalHighLow = "1101"
            Case "C"
                DigitalHighLow = "1100"
            Case "B"
                DigitalHighLow = "1011"
            Case "A"
                DigitalHighLow = "1010"
            Case "9"
                DigitalHighLow = "1001"
            Case "8"
                DigitalHighLow = "1000"
            Case "7"
                DigitalHighLow = "0111"
            Case "6"
                DigitalHighLow = "0110"
            Case "5"
                DigitalHighLow = "0101"
            Case "4"
                DigitalHighLow = "0100"
            Case "3"
                DigitalHighLow = "0011"
            Case "2"
                DigitalHighLow = "0010"
            Case "1"
                DigitalHighLow = "0001"
            Case "0"
                DigitalHighLow = "0000"
        End Select

        Select Case (DigitalLowByte)
            Case "F"
                DigitalLowLow = "1111"
            Case "E"
                DigitalLowLow = "1110"
            Case "D"
                DigitalLowLow = "1101"
            Case "C"
                DigitalLowLow = "1100"
            Case "B"
                DigitalLowLow = "1011"
            Case "A"
                DigitalLowLow = "1010"
            Case "9"
                DigitalLowLow = "1001"
            Case "8"
                DigitalLowLow = "1000"
            Case "7"
                DigitalLowLow = "0111"
            Case "6"
                DigitalLowLow = "0110"
            Case "5"
                DigitalLowLow = "0101"
            Case "4"
                DigitalLowLow = "0100"
            Case "3"
                DigitalLowLow = "0011"
            Case "2"
                DigitalLowLow = "0010"
            Case "1"
                DigitalLowLow = "0001"
            Case "0"
                DigitalLowLow = "0000"
        End Select

        ' Display format is the high nibble, one space, the low nibble, two spaces and then the
        ' hex in brackets. A value of 60 read from port B shows as "0011 1100  (3C)".
        lblBinaryOut.Text = DigitalHighLow & " " & DigitalLowLow & "  (" & DigitalTempValue & ")"


    End Sub

    ''' <summary>
    ''' Each checkbox handler follows the same pattern: it ignores the event while IsInitializing is
    ''' True, otherwise it recomputes and writes the whole byte, not just this bit, to the selected
    ''' port.
    ''' </summary>
    Private Sub chk0_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk0.CheckStateChanged

        ' Returning here stops the Checked changes made by InitialisePort from being written back
        ' out while the flag is set.
        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 1 handler, with the same guard and full-byte write as chk0.
    ''' </summary>
    Private Sub chk1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk1.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 2 handler; any toggle resends all eight bits.
    ''' </summary>
    Private Sub chk2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk2.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 3 handler, with the same guard and full-byte write.
    ''' </summary>
    Private Sub chk3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk3.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 4 handler, the lowest bit of the high nibble.
    ''' </summary>
    Private Sub chk4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk4.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 5 handler, with the same guard and full-byte write.
    ''' </summary>
    Private Sub chk5_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk5.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 6 handler, with the same guard and full-byte write.
    ''' </summary>
    Private Sub chk6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk6.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub

    ''' <summary>
    ''' Bit 7 handler, the most significant bit (weight 128), with the same guard and full-byte
    ''' write.
    ''' </summary>
    Private Sub chk7_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk7.CheckStateChanged

        If IsInitializing = True Then Exit Sub

        WritePort()
    End Sub
End Class
