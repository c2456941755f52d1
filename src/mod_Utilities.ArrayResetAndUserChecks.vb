' Builds the header entries of the shared arrays garrReadData and garrScanData, and supplies
' general helpers: form sizing and lookup, a rolling history buffer, volt/data and sensor
' conversions, hardness values, caption shortening, logging wrappers, user identity checks and
' customer licence validation. Both reset routines size their array to 31 rows with only column 0,
' and column 0 then holds the record header in row 0 and a label for every other row.
' ResetDataFileArray must run before ResetDataFileLabels, because the labels are written into the
' column that the ReDim creates. ValidUser depends on garrCustomers being loaded beforehand, and
' it writes the expiry fields of Setup as a side effect.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Module mod_Utilities

    Public Sub ResetDataFileArray()
        ' ReDim without Preserve discards all earlier test data, which leaves rows 0 to 30 and a
        ' single column 0 for the header.
        ReDim garrReadData(30, 0)

        ' Row 0 is built one ";"-separated field at a time: each call passes the record so far, a
        ' value and a field number from 1 to 19. Field 1 "TD" marks a test-data header, in the
        ' same way that "SD" begins the scan header.
        garrReadData(0, 0) = WriteRecord("", "TD", 1, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), GetFileName(State.TestDataFile), 2, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 3, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 4, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 5, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 6, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 7, ";")
        ' The three stage coordinates are joined with ":" so that together they fill a single ";"
        ' field.
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), CStr(State.CurrentX) & ":" & CStr(State.CurrentY) & ":" & CStr(State.CurrentZ), 8, ";")
        ' Field 9 stamps the reset moment as day/month/two-digit year and time, joined by ":" to
        ' stay within one field.
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), VB6.Format(Today, "dd/mm/yy") & ":" & VB6.Format(TimeOfDay, "hh:mm:ss"), 9, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), "False", 10, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 11, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), Test.IndenterID, 12, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), " ", 13, ";")
        'Operator
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 14, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 15, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 16, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 17, ";")
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), " ", 18, ";")
        'comment
        garrReadData(0, 0) = WriteRecord(garrReadData(0, 0), 0, 19, ";")

        'Header
        ResetDataFileLabels()

    End Sub

    ''' <summary>
    ''' Writes a label into column 0 for each of rows 1 to 30. Rows 2, 3, 4, 7, 8 and 11 to 14
    ''' depend on Test.IndenterType, and the function returns True on every path.
    ''' </summary>
    Public Function ResetDataFileLabels() As Boolean

        garrReadData(1, 0) = "t (sec)"

        ' The three calibration types label row 2 as the reference channel and row 3 as the
        ' measured one, with row 4 unused ("-"). Any other type gets raw load and depth in rows 2
        ' and 3, "S" in row 4, and converted mN and um in rows 7 and 8.
        Select Case Test.IndenterType
            Case "ForceCal"
                garrReadData(2, 0) = "PCal (mN)" 'DAC
                garrReadData(3, 0) = "P (mN)"
                garrReadData(4, 0) = "-"
                garrReadData(7, 0) = "PCal (mN)"
                garrReadData(8, 0) = "P (mN)"
            Case "DepthCal"
                garrReadData(2, 0) = "hCal (um)" 'DAC
                garrReadData(3, 0) = "h (um)"
                garrReadData(4, 0) = "-"
                garrReadData(7, 0) = "hCal (um)"
                garrReadData(8, 0) = "h (um)"
            Case "LISA"
                garrReadData(2, 0) = "h (um)"
                garrReadData(3, 0) = "hLISA (um)"
                garrReadData(4, 0) = "-"
                garrReadData(7, 0) = "h (um)"
                garrReadData(8, 0) = "hLISA (um)"
            Case Else
                garrReadData(2, 0) = "P (raw)"
                garrReadData(3, 0) = "ht (raw)"
                garrReadData(4, 0) = "S"
                garrReadData(7, 0) = "P (mN)"
                garrReadData(8, 0) = "ht (um)"
        End Select

        garrReadData(5, 0) = "Lateral Force (mN)"
        garrReadData(6, 0) = "Lateral Distance (um)"
        ' The label holds the AISensor channel numbers as they are at the time of the reset, so it
        ' only changes when the labels are rebuilt.
        garrReadData(9, 0) = "ADC " & CStr(AISensor.ChannelFiltered) & "/" & CStr(AISensor.ChannelCoarse)
        garrReadData(10, 0) = "hc"
        ' Only "Sphere" gives the normalised a/R; every other type, including the calibration
        ' ones, gets plain "a".
        If Test.IndenterType = "Sphere" Then
            garrReadData(11, 0) = "a/R"
        Else
            garrReadData(11, 0) = "a"
        End If

        ' "Other" is matched only in this Select, so it still takes the Case Else labels in the
        ' first Select. "Sphere" falls to Case Else in both.
        Select Case Test.IndenterType
            Case "ForceCal", "DepthCal", "LISA"
                garrReadData(12, 0) = "A"
                garrReadData(13, 0) = "B"
                garrReadData(14, 0) = "C"
            Case "Other"
                garrReadData(12, 0) = "dP/dh"
                garrReadData(13, 0) = "k(mN/um)"
                garrReadData(14, 0) = "k(mN/um)"
            Case Else
                garrReadData(12, 0) = "dP/dh"
                garrReadData(13, 0) = "E*(GPa)"
                garrReadData(14, 0) = "H (GPa)"
        End Select

        garrReadData(15, 0) = "Position(um)"
        garrReadData(16, 0) = "Friction"

        garrReadData(17, 0) = "E (GPa)"

        ' these Martens, with viscoelasticity corrected ones for a conical and Berkovich tip have something wrong in them.
        garrReadData(18, 0) = "Up (nJ)"
        garrReadData(19, 0) = "Ue (nJ)"
        garrReadData(20, 0) = "E1"
        garrReadData(21, 0) = "E2"
        garrReadData(22, 0) = "n1"
        garrReadData(23, 0) = "n2"

        garrReadData(24, 0) = "AE/C"
        garrReadData(25, 0) = "AE/S"
        garrReadData(26, 0) = "h corr"
        garrReadData(27, 0) = "HV"
        garrReadData(28, 0) = "HM"
        garrReadData(29, 0) = "-"
        garrReadData(30, 0) = "-"

        Return True

    End Function

    Public Sub ResetScanFileArray()  'AS,SD,ST bExp_Running
        ' Same 31-row, single-column shape as the data array, and any earlier scan data is
        ' discarded.
        ReDim garrScanData(30, 0)

        ' Row 0 is one fixed literal rather than being built with WriteRecord: an "SD" tag, a time
        ' field, and then empty ";" fields.
        garrScanData(0, 0) = "SD;Time(s);;;;;;;;;;;;;;;;;;;;;;;;;"
        garrScanData(1, 0) = "P"        'VLoadLabel
        garrScanData(2, 0) = "h"        'VDepthLabel
        garrScanData(3, 0) = "Hz(A)"    'freq label
        garrScanData(4, 0) = "|P|"      'VLoadFundamentalLabel
        garrScanData(5, 0) = "|h|"      'VDepthFundamentalLabel
        garrScanData(6, 0) = "Hz(T)"    'freq label
        garrScanData(7, 0) = "TF Re"     'TransferFunctionLabel
        garrScanData(8, 0) = "TF Im"     'InverseTransferFunctionLabel
        garrScanData(9, 0) = "Hz(M)"    'freq label
        garrScanData(10, 0) = "|TF|"     'MagnitudeLabel
        garrScanData(11, 0) = "tan d"    'TanDeltaLabel
        garrScanData(12, 0) = "Hz(n)"    'freq label
        ' A "Plate" indenter switches the viscosity label to Pas and the moduli to shear G' and
        ' G'' in Pa. All other types use E' and E'' in GPa.
        If Test.IndenterType = "Plate" Then
            garrScanData(13, 0) = "n' (Pas)" 'ViscosityLabel
            garrScanData(14, 0) = "r2"
            garrScanData(15, 0) = "Hz(G)" 'freq label
            garrScanData(16, 0) = "G' (Pa)" 'StorageModulusLabel
            garrScanData(17, 0) = "G''(Pa)" 'LossModulusLabel
        Else
            garrScanData(13, 0) = "n'" 'ViscosityLabel
            garrScanData(14, 0) = "r2"

            garrScanData(15, 0) = "Hz(E)" 'freq label
            garrScanData(16, 0) = "E' (GPa)" 'StorageModulusLabel
            garrScanData(17, 0) = "E''(GPa)" 'LossModulusLabel
        End If
        garrScanData(18, 0) = "Time(s)" 'TimeLabel
        garrScanData(19, 0) = "PR"     'VLoadTrappingLabel
        garrScanData(20, 0) = "hR"     'VDepthTrappingLabel
        garrScanData(21, 0) = "Time(s)"  'TimeLabel
        garrScanData(22, 0) = "Cmd"    'InputLabel
        garrScanData(23, 0) = "-"
        garrScanData(24, 0) = "Hz(C)"    'freq label
        garrScanData(25, 0) = "|Cmd|"     'MagnitudeLabel
        garrScanData(26, 0) = "-"
        garrScanData(27, 0) = "GPP"        'PowerSpectralDensityPowerLabel
        garrScanData(28, 0) = "Ghh"        'PowerSpectralDensityDisplacementLabel
        garrScanData(29, 0) = "GPhRe"     'CrossSpectralDensityRealLabel
        garrScanData(30, 0) = "GPhIm"     'CrossSpectralDensityImaginaryLabel
    End Sub



    ''' <summary>
    ''' A Single compared with Nothing is compared with 0, so a width or height of 0 leaves that
    ''' dimension unchanged. For example, (0, 300) changes only the height. CInt rounds fractional
    ''' sizes.
    ''' </summary>
    Public Sub ResizeForm(ByRef FormToFormat As System.Windows.Forms.Form, ByRef FormWidth As Single, ByRef FormHeight As Single)
        'SCN1 12:11 25/08/99
        With FormToFormat
            If FormWidth <> Nothing Then
                .Width = CInt(FormWidth)
            End If
            If FormHeight <> Nothing Then
                .Height = CInt(FormHeight)
            End If
        End With
        'SCN1 checked OK
    End Sub

    ''' <summary>
    ''' Returns True at the first open form whose Text equals FormTitle exactly. If none matches,
    ''' the function ends without a Return and gives False.
    ''' </summary>
    Public Function FormOpen(ByRef FormTitle As String) As Boolean
        'SCN1 13:04 25/08/99 'moved to module to make global
        Dim colOpenForms As New Collection
        Dim frmThisForm As System.Windows.Forms.Form
        For Each frmThisForm In System.Windows.Forms.Application.OpenForms
            ' Forms created on another thread are skipped, because their Text must not be read
            ' from this thread; such a form never counts as open here.
            If frmThisForm.InvokeRequired = False Then
                If frmThisForm.Text = FormTitle Then Return True
            End If
        Next
        'SCN1 checked OK
    End Function

    ''' <summary>
    ''' Treats ArrayName as a history of three-value samples with the newest in column 0. Each call
    ''' shifts the columns one place toward the higher index, drops the last column, and writes
    ''' Data1 to Data3 into column 0.
    ''' </summary>
    Public Sub PushData(ByRef ArrayName(,) As Single, ByRef Data1 As Single, ByRef Data2 As Single, ByRef Data3 As Single)

        'SCN1 13:26 25/08/99
        Dim indx As Short

        ' The loop runs from high to low so that each column is copied before it is overwritten.
        ' With columns [a, b, c], pushing n gives [n, a, b]. With only column 0 the loop does not
        ' run. Rows above 2 are never moved.
        For indx = UBound(ArrayName, 2) To 1 Step -1
            ArrayName(0, indx) = ArrayName(0, indx - 1)
            ArrayName(1, indx) = ArrayName(1, indx - 1)
            ArrayName(2, indx) = ArrayName(2, indx - 1)
        Next indx

        ArrayName(0, 0) = Data1
        ArrayName(1, 0) = Data2
        ArrayName(2, 0) = Data3
        'SCN1 end


    End Sub


    ''' <summary>
    ''' The parameters are ByRef Object, so the caller's two variables of any type are exchanged;
    ''' the function returns True every time.
    ''' </summary>
    Public Function Swap(ByRef value1 As Object, ByRef value2 As Object) As Boolean
        'SCN7 7:59 06/09/99
        Const c_strMe As String = "Swap"

        Dim obj As Object
        obj = value1
        value1 = value2
        value2 = obj

        Return True
    End Function

    ''' <summary>
    ''' Inverse of VoltsToData. With DataValue 5, CalFactorB 1, DataRange 10, IORefVolts 10 and
    ''' Offset 0: 5 / 1 / 10 * 20 = 10 volts. A zero CalFactorB or DataRange returns 0 instead of
    ''' dividing.
    ''' </summary>
    Public Function DataToVolts(ByRef DataValue As Single, ByRef CalFactorB As Single, ByRef Offset As Single, ByRef DataRange As Single) As Single
        'SCN7 8:16 06/09/99
        If CalFactorB <> Nothing And DataRange <> Nothing Then
            Return DataValue / CalFactorB / DataRange * (2 * Setup.IORefVolts) + Offset
        Else
            Return Nothing
        End If
    End Function

    Public Function VoltsToData(ByRef VoltReading As Single, ByRef CalFactorB As Single, ByRef Offset As Single, ByRef DataRange As Single) As Single
        'SCN7 8:13 06/09/99
        Const c_strMe As String = "VooltsToData"

        Dim DataUnits As Single

        ' The offset is removed first, then volts are scaled to data units over a 2 * IORefVolts
        ' span. Continuing the example: (10 - 0) * 10 / 20 = 5, then * 1 = 5. Unlike DataToVolts,
        ' this function does not check for zero.
        DataUnits = (VoltReading - Offset) * DataRange / (2 * Setup.IORefVolts)
        Return CalFactorB * DataUnits
    End Function

    Public Function ConvertToTemperature(ByRef SensorVoltage As Single) As Single
        'time constant? just uses the instantaneous value at the moment

        Const a As Single = 0.2265846
        Const b As Single = 24152.11
        Const c As Single = 67233.42
        Const d As Single = 2210340.8
        Const e As Single = -860963900.0#
        Const f As Single = 48350600000.0#
        Const g As Single = -1184520000000.0#
        Const h As Single = 13869000000000.0#
        Const i As Single = -63370800000000.0#

        Dim mVoltage As Single


        ' The input is divided by 1000 before it enters the eighth-order polynomial (5 becomes
        ' 0.005). The polynomial's result is then scaled by TempSensor.RangeCalFactor_A.
        mVoltage = SensorVoltage / 1000

        ConvertToTemperature = (a + b * mVoltage + c * mVoltage ^ 2 + d * mVoltage ^ 3 + e * mVoltage ^ 4 + f * mVoltage ^ 5 + g * mVoltage ^ 6 + h * mVoltage ^ 7 + i * mVoltage ^ 8) * TempSensor.RangeCalFactor_A

    End Function

    ''' <summary>
    ''' The result is MeyerHardness * 1000 * the fixed factor; for example, an input of 1 gives
    ''' about 94.55.
    ''' </summary>
    Public Function VickersHardness(ByVal MeyerHardness As Single) As Single       ' VickersHardness
        Const SR_3_over_SR_2_minus_1 As Double = 0.09454857  ' This is (3\(Sqr(2) - 1) and is used for calculating the
        ' Vickers hardness value from the Meyer's value.

        Return MeyerHardness * 1000 * SR_3_over_SR_2_minus_1
    End Function

    ''' <summary>
    ''' Load divided by the contact area for the current indenter type and angle at CorrectedDepth.
    ''' With Single arithmetic, a zero area gives Infinity or NaN rather than an exception.
    ''' </summary>
    Public Function MartensHardness(ByVal IndenterLoad As Single, ByVal CorrectedDepth As Single) As Single        ' MartensHardness
        Return IndenterLoad / ActualArea(Test.IndenterType, Test.IndenterAngle, CorrectedDepth)
    End Function

    ''' <summary>
    ''' Computes the arcsine as Atan(x / Sqrt(1 - x²)). An input of 1 is handled separately because
    ''' the denominator would be zero. Inputs beyond ±1 give NaN from the square root.
    ''' </summary>
    Public Function ASIN(ByRef sinvalue As Single) As Single
        'SCN7 9:16 06/09/99
        'purpose is to calculate the inverse sine of sinvalue
        Const Pi As Single = 22.0# / 7.0#
        Const RadsFor90Degrees As Single = Pi / 2.0#

        If sinvalue = 1 Then
            Return RadsFor90Degrees
        Else
            ASIN = Math.Atan(sinvalue / Math.Sqrt(-sinvalue * sinvalue + 1))
        End If

    End Function


    ''' <summary>
    ''' Compares one character at a time, so a CharacterToCount longer than one character never
    ''' matches. An empty input string returns 0.
    ''' </summary>
    Public Function CountChar(ByRef StringToAnalyse As String, ByRef CharacterToCount As String) As Single

        Dim ii As Integer

        For ii = 1 To Len(StringToAnalyse)
            If Mid(StringToAnalyse, ii, 1) = CharacterToCount Then
                CountChar = CountChar + 1
            End If
        Next ii

    End Function

    'SCN22 taken from Test module 10/01/01
    Public Function FormatCaption(ByRef InitialString As String, ByRef CaptionString As String, ByRef TotalLength As Single) As String

        Dim Indent, UnIndent As Single

        ' If the joined text fits within TotalLength it is returned whole, without the separating
        ' space when InitialString is empty. Otherwise the caption is shortened to its start,
        ' "..." and its end.
        If Len(InitialString & " " & Trim(CaptionString)) < TotalLength Then

            If InitialString = "" Then
                Return Trim(CaptionString)
            Else
                Return InitialString & " " & Trim(CaptionString)
            End If

        Else

            'calculate the remaining space on the line
            Indent = Int((TotalLength - Len(InitialString)) * 0.2)
            ' The front of the caption takes 20% of the space left after InitialString, and the
            ' tail takes 80% of that space minus the three dots. With InitialString "Test" and
            ' TotalLength 20: Indent = Int(16 * 0.2) = 3 and UnIndent = Int(13 * 0.8) = 10.
            UnIndent = Int((TotalLength - 3 - Len(InitialString)) * 0.8)
            'if there is enough space
            If (Indent > 0) And (UnIndent > 0) Then

                Return InitialString & " " & Left(CaptionString, Indent) & "..." & Right(Trim(CaptionString), UnIndent)

            Else

                Return InitialString

            End If

        End If

    End Function


    ''' <summary>
    ''' Reads the current Err object, so it must be called inside a handler before Err is cleared.
    ''' </summary>
    Public Sub VBErrorHandler_General()
        Call LogActivity("Error " & Err.Number & ": " & Err.Description, False, False, False, Color.Red)
    End Sub

    Public Sub LogEvent(ByVal Message As String, ByVal EntryType As EventLogEntryType)
        ' Only Error entries are shown in red; every other type uses State.LogTextColour. The
        ' second flag is True here, while VBErrorHandler_General passes False.
        Call LogActivity(Message, False, True, False, IIf(EntryType = EventLogEntryType.Error, Color.Red, State.LogTextColour))
    End Sub

    Public Function IsTime(ByRef TimeString_Renamed As String) As Boolean

        'SCN17 2:51 PM 5/20/01 WARNING: modified as the "time" is hh:mm
        Const c_strMe As String = "IsTime"
        On Error GoTo VBErrorHandler

        ' Text that TimeValue cannot parse raises an error and jumps to the handler, which logs it
        ' and leaves the result False. A parsed value equal to Date.FromOADate(1) is also
        ' rejected.
        If TimeValue(TimeString_Renamed) = Date.FromOADate(1) Then
            'if you get 1 back, then it is not a valid time
            Return False
        Else
            Return True
        End If

        ' Keeps the successful path from falling through into the handler.
        Exit Function

VBErrorHandler:
        Select Case Err.Number
            Case Else
                VBErrorHandler_General()
        End Select
        'SCN17 end

    End Function
    ''' <summary>
    ''' Under a Windows principal only the part after the last backslash is returned; under any
    ''' other principal My.User.Name is returned unchanged.
    ''' </summary>
    Public Function GetUserName() As String

        'SCN20 1:30 PM 7/18/01 WARNING
        'replaced the netwerk username detection with that from the
        'Microsoft Windows Development Center
        'also not very accurate, as it is only computer based

        If TypeOf My.User.CurrentPrincipal Is
            System.Security.Principal.WindowsPrincipal Then

            ' Windows authentication was used.

            Dim parts() As String = Split(My.User.Name, "\")
            ' Returns the part after the backslash of "domain\name", or the whole name without one.
            Dim username As String = parts(UBound(parts))
            Return username

        Else
            Return My.User.Name
        End If

        'SCN20 end

    End Function

    Public Function IsLocalAdministrator() As Boolean      ' Is this user a local administrator?
        ' Asks the current principal through My.User whether it is in the built-in Administrator
        ' role.
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function LicenceGranted(ByRef LicenceType As String) As Boolean
        'SCN23 3:11 PM 1/28/03
        Const c_strMe As String = "LicenceGranted"

        LicenceGranted = False
        ' InStr returns the 1-based position of the match, so any position above 0 counts as
        ' granted. The check is a substring match anywhere in Setup.SoftwareLicence, not a
        ' whole-entry match.
        If InStr(1, Setup.SoftwareLicence, LicenceType) Then LicenceGranted = True
        'SCN23 end
    End Function

    ''' <summary>
    ''' Starts with False and default expiry values, then looks for Setup.CustomerNumber in row 0 of
    ''' garrCustomers from column 1 onward. The rows used are 1 (owner), 3 (software expiry), 4
    ''' (support expiry) and 5 (enabled flag). If several columns match, the later match overwrites
    ''' the earlier expiry values and result.
    ''' </summary>
    Public Function ValidUser() As Boolean

        Dim i As Integer
        Dim strMessage As String

        'SCN1 9:50 AM 1/8/98
        ValidUser = False

        'put expiry date 365 days ahead
        Setup.SoftwareExpiryDate = System.DateTime.FromOADate(Today.ToOADate + 365)

        'and set program support expiry at the same time
        Setup.ServiceAgreementExpiry = Today

        'SCN21 3:52 17/07/01
        For i = 1 To UBound(garrCustomers, 2)
            If garrCustomers(0, i) = Setup.CustomerNumber Then
                Setup.SoftwareExpiryDate = garrCustomers(3, i)
                ' Valid only before the expiry date and when row 5 converts to True; under Option
                ' Strict Off the conversion is implicit.
                If (Today < Setup.SoftwareExpiryDate) And garrCustomers(5, i) Then
                    ValidUser = True
                    ' Rejects a clock set earlier than the last-used or build date, even when the
                    ' expiry check above has passed.
                    If Today < Setup.SoftwareDateLastUsed Or Today < Setup.SoftwareBuildDate Then
                        ValidUser = False
                        strMessage = "Date error."
                        LogActivity(strMessage, False, False, True, Color.Red)
                    End If
                End If
                ' A mismatched owner is only logged; it does not change the result.
                If Not (garrCustomers(1, i) = Setup.InstrumentOwner) Then
                    strMessage = "User name did not match."
                    LogActivity(strMessage, False, False, True, Color.Red)
                End If
                'SCN1 Customer is trusted
                Setup.ServiceAgreementExpiry = garrCustomers(4, i)
                If (Setup.ServiceAgreementExpiry < Today) Then
                    'you have no more program support; return valid
                    strMessage = "PROGRAM SUPPORT EXPIRED " & Setup.ServiceAgreementExpiry
                    LogActivity(strMessage, False, False, True, Color.Red)
                ElseIf (DateAdd(DateInterval.Day, -30, Setup.ServiceAgreementExpiry) < Today) Then
                    strMessage = "Program support expires in 30 days " & Setup.ServiceAgreementExpiry
                    LogActivity(strMessage, False, False, True, Color.Blue)
                ElseIf Setup.ServiceAgreementExpiry = #6/30/2055# Then
                    strMessage = "Program support undetermined. "
                    LogActivity(strMessage, False, False, True, Color.Green)
                Else
                    strMessage = "Program support until " & Setup.ServiceAgreementExpiry
                    LogActivity(strMessage, False, False, True, Color.Green)
                End If

                ' A match of this text in Setup.SoftwareUserDetails overrides any earlier result
                ' and forces False.
                If InStr(1, Setup.SoftwareUserDetails, "Cyletec") Then
                    ValidUser = False
                End If

            End If
            'SCN1 end
        Next i

    End Function



End Module
