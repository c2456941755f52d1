''' <summary>
''' Declares the entry points of the FlexMotion32.dll motion-control library for VB, together with
''' the numeric codes those calls take and give back. The module holds no logic or state of its own.
''' Each Declare has no Alias, so it binds to the exported function of the same name, and each
''' returns an Integer status that the NIMC_ error constants at the end decode, with NIMC_noError as
''' 0. Many reads come in pairs: one form takes a returnVector, and an _rtn form writes the result
''' into a ByRef caller variable. The two Structures are passed ByRef, so their field order and
''' types form a binary layout the library reads or writes, and with no Ansi, Unicode or Auto
''' modifier every String argument is marshaled as ANSI text.
''' </summary>
Module mod_NIFlexMotion32
    ''' <summary>
    ''' Handed ByRef to flex_load_pid_parameters and flex_load_loop_params, so the library receives
    ''' the address of a single block. A VB Structure defaults to sequential layout, which makes
    ''' this eight consecutive 16-bit values, 16 bytes in all. The order kp, ki, ilim, kd, td, kv,
    ''' aff, vff matches the gain indices NIMC_KP to NIMC_VFF, 0 to 7, that
    ''' flex_load_single_pid_parameter takes. Reordering, inserting or widening a field shifts every
    ''' later gain the library reads.
    ''' </summary>
    Structure PidVals
        ''' <summary>
        ''' Each gain is a signed Short holding −32768 to 32767. Converting an Integer such as 40000
        ''' into a field throws OverflowException under VB's default overflow checking; it does not
        ''' wrap to a negative gain.
        ''' </summary>
        Dim kp As Short
        Dim ki As Short
        ''' <summary>
        ''' Named ilim here, but the matching single-parameter index is NIMC_IL (2), and the
        ''' deprecated one-gain setter for it is flex_load_ilim.
        ''' </summary>
        Dim ilim As Short
        Dim kd As Short
        Dim td As Short
        Dim kv As Short
        Dim aff As Short
        Dim vff As Short
    End Structure
    ''' <summary>
    ''' Filled through the ByRef rec argument of flex_read_registry_rtn, one record per Index. In
    ''' sequential layout, device and type take bytes 0 to 3, pStart takes bytes 4 to 7 and size
    ''' takes bytes 8 to 11, so the record is 12 bytes with no padding. Changing a field's type or
    ''' order moves the offsets the library writes to.
    ''' </summary>
    Structure registryRecord
        Dim device As Short
        Dim type As Short
        Dim pStart As Integer
        Dim size As Integer
    End Structure


    'PCI-7390 4-axis servo/stepper motion controller

    Declare Function flex_initialize_controller Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal settingsName As String) As Integer
    ''' <summary>
    ''' Assigns an axis its primary and secondary feedback and output resources. Those four
    ''' arguments are Shorts, while the resource numbers they take, such as NIMC_ENCODER1 (33) or
    ''' NIMC_STEP_OUTPUT1 (65), are Integer constants near the end of this module. Under Option
    ''' Strict On each one needs CShort, e.g. CShort(NIMC_ENCODER1); without it VB narrows
    ''' implicitly, which succeeds because every resource constant there is below 256.
    ''' </summary>
    Declare Function flex_config_axis Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal primaryFeedback As Short, ByVal secondaryFeedback As Short, ByVal primaryOutput As Short, ByVal secondaryOutput As Short) As Integer
    Declare Function flex_config_mc_criteria Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal criteria As Short, ByVal Deadband As Short, ByVal delay As Short, ByVal minPulse As Short) As Integer
    ''' <summary>
    ''' outputMode takes NIMC_CLOCKWISE_COUNTERCLOCKWISE (0) or NIMC_STEP_AND_DIRECTION (1).
    ''' polarity takes NIMC_ACTIVE_HIGH (0) or NIMC_ACTIVE_LOW (1), and driveMode takes
    ''' NIMC_OPEN_COLLECTOR (0) or NIMC_TOTEM_POLE (1). Because each of these is a plain Short 0 or
    ''' 1, swapping polarity and driveMode still compiles, and nothing in the types catches it.
    ''' </summary>
    Declare Function flex_configure_stepper_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByVal outputMode As Short, ByVal polarity As Short, ByVal driveMode As Short) As Integer
    ''' <summary>
    ''' Groups the axes given as xAxis, yAxis and zAxis into one vector space. That space is
    ''' addressed afterwards by a number such as NIMC_VECTOR_SPACE1 (17) in the axisorvectorspace
    ''' argument of the load, start and read calls. flex_load_vs_pos and flex_read_vs_pos_rtn carry
    ''' positions in the same x, y, z order, so the axis given as xAxis here is the one whose value
    ''' travels in xPosition.
    ''' </summary>
    Declare Function flex_config_vect_spc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal xAxis As Short, ByVal yAxis As Short, ByVal zAxis As Short) As Integer
    ''' <summary>
    ''' PIDRate takes one of the ordinal codes NIMC_PID_RATE_62_5 to NIMC_PID_RATE_500, valued 0 to
    ''' 7, not a rate in physical units. Passing 125 because a constant's name mentions 125 falls
    ''' outside those codes; pass NIMC_PID_RATE_125, which is 1. The deprecated flex_enable_axes has
    ''' exactly this parameter list.
    ''' </summary>
    Declare Function flex_enable_axis Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal reserved As Short, ByVal PIDRate As Short, ByVal axismap As Short) As Integer
    ''' <summary>
    ''' parameterType shares one Short between two sets of codes declared below: the gains NIMC_KP
    ''' to NIMC_VFF (0 to 7) and the stiction and filter codes (0 and 3 to 14). The sets overlap: 0
    ''' is both NIMC_KP and NIMC_STATIC_FRICTION_MODE, and 7 is both NIMC_VFF and
    ''' NIMC_PID_RATE_MULTIPLIER. Only the constant's name records which one is meant, so pass the
    ''' named constant rather than a bare number. value is a 32-bit Integer, wider than the Short
    ''' gain of flex_load_single_pid_parameter.
    ''' </summary>
    Declare Function flex_load_advanced_control_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal parameterType As Short, ByVal value As Integer, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' unitType is NIMC_COUNTS (0) or NIMC_STEPS (1), and countsOrSteps is a 32-bit Integer. The
    ''' deprecated flex_load_counts_rev and flex_load_steps_rev split this into two functions whose
    ''' count is only a Short, capping it at 32767.
    ''' </summary>
    Declare Function flex_load_counts_steps_rev Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal unitType As Short, ByVal countsOrSteps As Integer) As Integer
    ''' <summary>
    ''' Sends all eight gains at once from one PidVals variable passed ByRef. To change a single
    ''' gain, flex_load_single_pid_parameter on the next line takes a parameterType from NIMC_KP to
    ''' NIMC_VFF and one Short value, e.g. NIMC_KD (3) with 200.
    ''' </summary>
    Declare Function flex_load_pid_parameters Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef PIDValues As PidVals, ByVal inputVector As Short) As Integer
    Declare Function flex_load_single_pid_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal parameterType As Short, ByVal PIDValue As Short, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' loopMode takes NIMC_OPEN_LOOP (0), NIMC_CLOSED_LOOP (1) or NIMC_P_COMMAND (2). The
    ''' unprefixed OPEN_LOOP and CLOSED_LOOP constants hold the same 0 and 1 but sit in the
    ''' board-class block, so either name compiles to the same argument.
    ''' </summary>
    Declare Function flex_set_stepper_loop_mode Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal loopMode As Short) As Integer
    Declare Function flex_load_velocity_filter_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal filterDistance As Short, ByVal filterTime As Short, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' attr takes the NIMC_COMM_ codes 0 to 8, and value is always a Double, even for settings that
    ''' pick a mode. For NIMC_COMM_INITIALIZATION_TYPE, the Short codes NIMC_HALL_SENSOR,
    ''' NIMC_SHAKE_AND_WAKE and NIMC_DIRECT_SET widen implicitly to 0.0, 1.0 and 2.0.
    ''' </summary>
    Declare Function flex_load_commutation_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal attr As Short, ByVal value As Double) As Integer
    ''' <summary>
    ''' Unlike most declares here, boardID and axisID are Integer. The Integer NIMC_AXIS constants
    ''' therefore pass without conversion, and a Short board ID widens implicitly. data is ByRef
    ''' even though the call loads a value: passing a literal still compiles because VB passes a
    ''' temporary copy, but anything written back to that temporary is lost.
    ''' </summary>
    Declare Function flex_load_axis_configuration_parameter Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
    ''' <summary>
    ''' accelerationType takes NIMC_ACCEL (1) or NIMC_DECEL (2), so acceleration and deceleration
    ''' are loaded by two separate calls. The deprecated flex_load_accel and flex_load_decel put the
    ''' choice in the function name instead. The block holding NIMC_BOTH (0), NIMC_ACCELERATION (1)
    ''' and NIMC_DECELERATION (2) reuses the same 1 and 2.
    ''' </summary>
    Declare Function flex_load_acceleration Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal accelerationType As Short, ByVal acceleration As Integer, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' FollowingError is a Short, so the largest limit this declaration can carry is 32767.
    ''' </summary>
    Declare Function flex_load_follow_err Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal FollowingError As Short, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' RPM is a Double here, whereas flex_load_velocity further down takes its Velocity as a 32-bit
    ''' Integer. flex_load_rpsps on the next line uses the same accelerationType codes as
    ''' flex_load_acceleration, with a Double rate.
    ''' </summary>
    Declare Function flex_load_rpm Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal RPM As Double, ByVal inputVector As Short) As Integer
    Declare Function flex_load_rpsps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal accelerationType As Short, ByVal rpsps As Double, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' targetPosition is a 32-bit Integer spanning −2147483648 to 2147483647. Whether it is taken
    ''' as absolute or relative is set separately through flex_set_op_mode with
    ''' NIMC_ABSOLUTE_POSITION (0) or NIMC_RELATIVE_POSITION (1), so the same number can mean
    ''' different targets depending on which mode was loaded last.
    ''' </summary>
    Declare Function flex_load_target_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal targetPosition As Integer, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' Has exactly the same parameter list as the deprecated flex_load_vel, so either name compiles
    ''' against identical arguments.
    ''' </summary>
    Declare Function flex_load_velocity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal Velocity As Integer, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' Loads one position per axis of the vector space as three Integers, in the x, y, z order set
    ''' by flex_config_vect_spc.
    ''' </summary>
    Declare Function flex_load_vs_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal xPosition As Integer, ByVal yPosition As Integer, ByVal zPosition As Integer, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' value is ByRef like data in flex_load_axis_configuration_parameter. A literal compiles
    ''' through a temporary copy, so anything written back to it is discarded.
    ''' </summary>
    Declare Function flex_load_move_constraint Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef value As Short) As Integer


    ''' <summary>
    ''' Takes a returnVector and has no output parameter, so the status does not come back through
    ''' this call; flex_read_axis_status_rtn below writes the same status into the caller's
    ''' AxisStatus variable. This split into a returnVector form and an _rtn form recurs through the
    ''' module for positions, velocities, ports, encoders, buffers, variables and program status.
    ''' </summary>
    Declare Function flex_read_axis_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' AxisStatus is a signed Short holding the NIMC_*_BIT flags. With bit 15
    ''' (NIMC_MOVE_COMPLETE_BIT, &amp;H8000) set, it reads as a negative number, e.g. −32768 when
    ''' that bit is the only one set. Test bits with And, not with a sign or size check. AxisStatus
    ''' And NIMC_MOVE_COMPLETE_BIT sign-extends the Short to Integer, computes &amp;HFFFF8000 And
    ''' &amp;H8000 and yields 32768, which is non-zero.
    ''' </summary>
    Declare Function flex_read_axis_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef AxisStatus As Short) As Integer
    Declare Function flex_read_blend_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_blend_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef blendStatus As Short) As Integer
    Declare Function flex_read_follow_err Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_follow_err_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef FollowingError As Short) As Integer
    ''' <summary>
    ''' Returns one Short for the whole board and takes no axis argument. By contrast,
    ''' flex_check_move_complete_status takes an axis or vector space plus a map and returns a
    ''' single flag.
    ''' </summary>
    Declare Function flex_read_mcs_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef moveCompleteStatus As Short) As Integer
    Declare Function flex_read_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Position comes back as a 32-bit Integer in the caller's variable. The returnVector form on
    ''' the line before cannot hand a value back to the caller.
    ''' </summary>
    Declare Function flex_read_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef Position As Integer) As Integer
    Declare Function flex_read_rpm Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_rpm_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef RPM As Double) As Integer
    ''' <summary>
    ''' statusType takes the ordinal codes NIMC_RUN_STOP_STATUS (0) to NIMC_MOVE_COMPLETE_STATUS
    ''' (3), not the axis-status bit masks. Passing NIMC_MOVE_COMPLETE_BIT instead would also fail
    ''' to fit: CShort(&amp;H8000) is 32768, above Short's 32767, and throws OverflowException.
    ''' </summary>
    Declare Function flex_read_trajectory_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal statusType As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_trajectory_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal statusType As Short, ByRef Status As Short) As Integer
    Declare Function flex_read_velocity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Velocity comes back as a 32-bit Integer, while flex_read_rpm_rtn above returns its speed as
    ''' a Double. The deprecated flex_read_vel_rtn has the same parameter list as this one.
    ''' </summary>
    Declare Function flex_read_velocity_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef Velocity As Integer) As Integer
    Declare Function flex_read_vs_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' The three positions are written into three separate ByRef Integer variables, one per axis of
    ''' the vector space, in x, y, z order.
    ''' </summary>
    Declare Function flex_read_vs_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByRef xPosition As Integer, ByRef yPosition As Integer, ByRef zPosition As Integer) As Integer
    Declare Function flex_reset_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal position1 As Integer, ByVal position2 As Integer, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' operationMode takes NIMC_ABSOLUTE_POSITION (0) through NIMC_RELATIVE_CONTOURING (6). This
    ''' choice decides how targetPosition in flex_load_target_pos is taken. NIMC_MODULUS_POSITION
    ''' (4) pairs with flex_load_pos_modulus, and the two contouring modes pair with the buffer
    ''' calls.
    ''' </summary>
    Declare Function flex_set_op_mode Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal operationMode As Short) As Integer

    ''' <summary>
    ''' Reads the move-complete state once for the axes or vector spaces in axisOrVSMap and returns
    ''' immediately, leaving the result in moveComplete. flex_wait_for_move_complete below keeps
    ''' checking, once per pollInterval, until completion or until timeout passes.
    ''' </summary>
    Declare Function flex_check_move_complete_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByRef moveComplete As Short) As Integer
    Declare Function flex_check_blend_complete_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByRef blendComplete As Short) As Integer
    ''' <summary>
    ''' A Declare call is synchronous, so this wait holds the calling thread for as long as the
    ''' library keeps polling. Up to timeout, on a UI thread, the window stops responding until the
    ''' call returns. The blend wait on the next line behaves the same way for blends begun with
    ''' flex_blend.
    ''' </summary>
    Declare Function flex_wait_for_move_complete Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal timeout As Integer, ByVal pollInterval As Integer, ByRef moveComplete As Short) As Integer
    Declare Function flex_wait_for_blend_complete Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal timeout As Integer, ByVal pollInterval As Integer, ByRef blendComplete As Short) As Integer

    ''' <summary>
    ''' radius is an Integer, and both angles are Doubles. The deprecated flex_load_2d_arc takes the
    ''' angles as Integers and has an extra device argument, so the two calls are not
    ''' interchangeable argument for argument.
    ''' </summary>
    Declare Function flex_load_circular_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal radius As Integer, ByVal startangle As Double, ByVal travelangle As Double, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' Adds lineartravel, an Integer, to the circular-arc arguments. The deprecated flex_load_helix
    ''' takes the same values with Integer angles and an extra device argument.
    ''' </summary>
    Declare Function flex_load_helical_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal radius As Integer, ByVal startangle As Double, ByVal travelangle As Double, ByVal lineartravel As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_load_spherical_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal radius As Integer, ByVal planepitch As Double, ByVal planeyaw As Double, ByVal startangle As Double, ByVal travelangle As Double, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' masterAxisOrEncoderOrADC takes a Short resource number such as an axis, an encoder like
    ''' NIMC_ENCODER1 (33) or an ADC like NIMC_ADC1 (81). Those constants are Integer, so they need
    ''' CShort under Option Strict On.
    ''' </summary>
    Declare Function flex_config_gear_master Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal masterAxisOrEncoderOrADC As Short) As Integer
    Declare Function flex_enable_gearing Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal gearMap As Short) As Integer
    ''' <summary>
    ''' enable is a Short flag. Use NIMC_TRUE (1) or NIMC_FALSE (0) rather than a VB Boolean,
    ''' because CShort(True) is −1, not 1.
    ''' </summary>
    Declare Function flex_enable_gearing_single_axis Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal enable As Short) As Integer
    ''' <summary>
    ''' absoluteOrRelative takes NIMC_ABSOLUTE_GEARING (0) or NIMC_RELATIVE_GEARING (1). The ratio
    ''' travels as two signed Shorts, e.g. 3 and 2 for a 3:2 ratio, so each term is limited to
    ''' −32768 to 32767.
    ''' </summary>
    Declare Function flex_load_gear_ratio Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal absoluteOrRelative As Short, ByVal ratioNumerator As Short, ByVal ratioDenominator As Short, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' Like the other camming declares, this one takes boardID and axisID as Integer, and
    ''' masterCycle is a Double. A Short board ID used with the other declares widens here without
    ''' conversion.
    ''' </summary>
    Declare Function flex_configure_camming_master Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal masterResource As Integer, ByVal masterCycle As Double) As Integer
    Declare Function flex_load_camming_parameter Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
    ''' <summary>
    ''' dataArray is a single ByRef Short, while arraySize counts entries. For more than one entry,
    ''' the argument is the first element of a Short array holding at least arraySize values.
    ''' </summary>
    Declare Function flex_enable_camming Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal arraySize As Integer, ByRef dataArray As Short) As Integer
    ''' <summary>
    ''' Position is a Double, unlike the Integer positions of the trajectory calls. enable takes the
    ''' module's Short flags NIMC_TRUE and NIMC_FALSE.
    ''' </summary>
    Declare Function flex_enable_camming_single_axis Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal enable As Short, ByVal Position As Double) As Integer

    ''' <summary>
    ''' Starts collecting numberOfSamples samples for the axes in axismap, spaced by timeperiod.
    ''' flex_read_trajectory_data_rtn further down then returns the collected values one Integer per
    ''' call, so the read is repeated once per value wanted.
    ''' </summary>
    Declare Function flex_acquire_trajectory_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axismap As Short, ByVal numberOfSamples As Short, ByVal timeperiod As Short) As Integer
    Declare Function flex_load_base_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal baseVelocity As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_load_blend_fact Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal blendFactor As Short, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' positionModulus is the Integer range used when the operation mode is NIMC_MODULUS_POSITION
    ''' (4). The modulus and the mode are loaded by separate calls.
    ''' </summary>
    Declare Function flex_load_pos_modulus Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal positionModulus As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_load_run_stop_threshold Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal runStopThreshold As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_load_velocity_threshold Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal threshold As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_load_rpm_thresh Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal threshold As Double, ByVal inputVector As Short) As Integer
    Declare Function flex_load_scurve_time Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal sCurveTime As Short, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' Four Short limits in a fixed order: primary positive, primary negative, secondary positive,
    ''' secondary negative. Because they share one type, transposing any two still compiles.
    ''' </summary>
    Declare Function flex_load_torque_lim Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal primaryPositiveLimit As Short, ByVal primaryNegativeLimit As Short, ByVal secondaryPositiveLimit As Short, ByVal secondaryNegativeLimit As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_load_torque_offset Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal primaryOffset As Short, ByVal secondaryOffset As Short, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' overridePercentage is a Short. The deprecated flex_load_vel_override takes the same types
    ''' under the name overridescale.
    ''' </summary>
    Declare Function flex_load_velocity_override Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal overridePercentage As Short, ByVal inputVector As Short) As Integer

    Declare Function flex_read_dac Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrDAC As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' DACValue is a signed Short, so a negative output reads back as a negative number without any
    ''' conversion.
    ''' </summary>
    Declare Function flex_read_dac_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrDAC As Short, ByRef DACValue As Short) As Integer
    Declare Function flex_read_dac_output_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Fills two ByRef Shorts, one for positive and one for negative limit status. The deprecated
    ''' flex_read_dac_limit_status_rtn has the same parameter list.
    ''' </summary>
    Declare Function flex_read_dac_output_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef positiveStatus As Short, ByRef negativeStatus As Short) As Integer

    Declare Function flex_read_steps_gen Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' steps comes back as a 32-bit Integer count for the axis or stepper output named, e.g.
    ''' NIMC_STEP_OUTPUT1 (65) after CShort.
    ''' </summary>
    Declare Function flex_read_steps_gen_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByRef steps As Integer) As Integer
    Declare Function flex_read_target_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_target_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef targetPosition As Integer) As Integer
    Declare Function flex_read_trajectory_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' returnData is a single ByRef Integer, so each call yields one value of the data gathered by
    ''' flex_acquire_trajectory_data. The deprecated flex_read_traj_data_rtn returns a Short
    ''' instead.
    ''' </summary>
    Declare Function flex_read_trajectory_data_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef returnData As Integer) As Integer

    ''' <summary>
    ''' Sets up an onboard buffer before any write. bufferSize and totalPoints are Integers, and
    ''' oldDataStop is a Short flag. requestedInterval goes in as a Double, and actualInterval is
    ''' ByRef, so the interval the call reports comes back in the caller's variable and may differ
    ''' from the one requested. The contouring interval constants NIMC_MIN_CONTOURING_INTERVAL (10)
    ''' and NIMC_MAX_CONTOURING_INTERVAL (90.5) are declared further down.
    ''' </summary>
    Declare Function flex_configure_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal resource As Short, ByVal bufferType As Short, ByVal bufferSize As Integer, ByVal totalPoints As Integer, ByVal oldDataStop As Short, ByVal requestedInterval As Double, ByRef actualInterval As Double) As Integer
    ''' <summary>
    ''' data is a single ByRef Integer while numberOfPoints counts points. For more than one point,
    ''' the argument is the first element of an Integer array holding at least numberOfPoints
    ''' values. regenerationMode takes NIMC_REGENERATION_NO_CHANGE (0) or
    ''' NIMC_REGENERATION_LAST_WRITE (1).
    ''' </summary>
    Declare Function flex_write_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal numberOfPoints As Integer, ByVal regenerationMode As Short, ByRef data As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_read_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal numberOfPoints As Integer, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Like flex_write_buffer, data is one ByRef Integer standing for numberOfPoints values. The
    ''' receiving array must therefore be at least numberOfPoints long before the call.
    ''' </summary>
    Declare Function flex_read_buffer_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal numberOfPoints As Integer, ByRef data As Integer) As Integer
    Declare Function flex_check_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Reports three values through ByRef variables: backlog and pointsDone as Integers, and
    ''' bufferState as a Short. bufferState matches the NIMC_BUFFER_ codes from
    ''' NIMC_BUFFER_NOT_EXIST (0) to NIMC_BUFFER_OLDDATASTOP (4).
    ''' </summary>
    Declare Function flex_check_buffer_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByRef backlog As Integer, ByRef bufferState As Short, ByRef pointsDone As Integer) As Integer
    ''' <summary>
    ''' Takes only the board and buffer number. Clearing a buffer is the step between finishing with
    ''' a buffer and configuring it again with flex_configure_buffer.
    ''' </summary>
    Declare Function flex_clear_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short) As Integer

    Declare Function flex_blend Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short) As Integer
    ''' <summary>
    ''' Starts the axis or vector space given, or the set in axisOrVSMap. The axis or vector-space
    ''' numbers here and in flex_blend and flex_stop_motion are the Short forms of the NIMC_AXIS and
    ''' NIMC_VECTOR_SPACE constants.
    ''' </summary>
    Declare Function flex_start Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short) As Integer
    ''' <summary>
    ''' stopType takes NIMC_DECEL_STOP (0), NIMC_HALT_STOP (1) or NIMC_KILL_STOP (2). The deprecated
    ''' flex_stop, flex_halt and flex_kill carry the same choice in their function names instead of
    ''' a parameter.
    ''' </summary>
    Declare Function flex_stop_motion Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal stopType As Short, ByVal axisOrVSMap As Short) As Integer

    Declare Function flex_enable_home_inputs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal homemap As Short) As Integer
    ''' <summary>
    ''' limitType takes NIMC_LIMIT_INPUTS (0) or NIMC_SOFTWARE_LIMITS (1). The forward and reverse
    ''' maps are Integers built from the FL_ bit constants declared further down. For example,
    ''' enabling forward limits on axes 1 and 3 passes FL_1_LIMIT_FWD Or FL_3_LIMIT_FWD = 1 Or 4 =
    ''' 5. The deprecated flex_enable_limits takes the maps as Shorts.
    ''' </summary>
    Declare Function flex_enable_axis_limit Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal forwardLimitMap As Integer, ByVal reverseLimitMap As Integer) As Integer
    ''' <summary>
    ''' forwardLimit and reverseLimit are 32-bit Integer positions. They take effect as limits
    ''' through flex_enable_axis_limit with NIMC_SOFTWARE_LIMITS.
    ''' </summary>
    Declare Function flex_load_sw_lim_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal forwardLimit As Integer, ByVal reverseLimit As Integer, ByVal inputVector As Short) As Integer

    Declare Function flex_read_home_input_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_home_input_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef homestatus As Short) As Integer
    Declare Function flex_read_axis_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Returns the forward and reverse status as two ByRef Shorts, one bit per axis, laid out like
    ''' the FL_n_LIMIT_FWD and FL_n_LIMIT_REV masks. For example, (forwardLimitStatus And
    ''' FL_2_LIMIT_FWD) &lt;&gt; 0 tests axis 2.
    ''' </summary>
    Declare Function flex_read_axis_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByRef forwardLimitStatus As Short, ByRef reverseLimitStatus As Short) As Integer

    Declare Function flex_set_home_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal homePolarityMap As Short) As Integer

    ''' <summary>
    ''' mustOn and mustOff are two separate masks, so a single call can name some bits to turn on
    ''' and others to turn off. The deprecated flex_set_inhibit_momo has the same parameter list.
    ''' </summary>
    Declare Function flex_set_inhibit_output_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
    ''' <summary>
    ''' Takes Integer polarity maps, whereas the deprecated flex_set_limit_polarity takes Shorts.
    ''' Code moving between the two may need a CShort.
    ''' </summary>
    Declare Function flex_set_limit_input_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal forwardPolarityMap As Integer, ByVal reversePolarityMap As Integer) As Integer
    ''' <summary>
    ''' enableInhibit takes a Short flag. polarity and driveMode take the NIMC_ACTIVE_ and
    ''' NIMC_OPEN_COLLECTOR / NIMC_TOTEM_POLE 0/1 constants.
    ''' </summary>
    Declare Function flex_config_inhibit_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal enableInhibit As Short, ByVal polarity As Short, ByVal driveMode As Short) As Integer

    ''' <summary>
    ''' enableMode takes NIMC_BREAKPOINT_OFF (0) through NIMC_PERIODIC_BREAKPOINT (4), and
    ''' actionOnBreakpoint takes NIMC_NO_CHANGE (0) through NIMC_PULSE_BREAKPOINT (4). Both ranges
    ''' are 0 to 4 Shorts, so swapping the two arguments compiles unnoticed. operation takes
    ''' NIMC_OPERATION_SINGLE (0) or NIMC_OPERATION_BUFFERED (1).
    ''' </summary>
    Declare Function flex_configure_breakpoint Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enableMode As Short, ByVal actionOnBreakpoint As Short, ByVal operation As Short) As Integer
    Declare Function flex_configure_breakpoint_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal polarity As Short, ByVal driveMode As Short) As Integer
    Declare Function flex_enable_breakpoint Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enable As Short) As Integer
    ''' <summary>
    ''' breakpointModulus is an Integer range, used together with the NIMC_MODULO_BREAKPOINT (3)
    ''' enable mode of flex_configure_breakpoint.
    ''' </summary>
    Declare Function flex_load_bp_modulus Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointModulus As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_load_pos_bp Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointPosition As Integer, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' breakpointType takes NIMC_POSITION_BREAKPOINT (0) or NIMC_ANTICIPATION_TIME_BREAKPOINT (1),
    ''' so one call reports on one of the two breakpoint kinds.
    ''' </summary>
    Declare Function flex_read_breakpoint_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointType As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_breakpoint_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointType As Short, ByRef breakpointStatus As Short) As Integer

    Declare Function flex_set_breakpoint_output_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal inputVector As Short) As Integer

    ''' <summary>
    ''' enable takes a Short flag, and NIMC_TRUE or NIMC_FALSE avoid the −1 that CShort(True) would
    ''' give.
    ''' </summary>
    Declare Function flex_enable_hs_capture Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enable As Short) As Integer
    Declare Function flex_read_cap_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_cap_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByRef capturedPosition As Integer) As Integer
    Declare Function flex_read_hs_cap_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_hs_cap_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByRef highSpeedCaptureStatus As Short) As Integer
    ''' <summary>
    ''' captureMode takes the NIMC_HS_ codes 0 to 5, from NIMC_HS_NON_INVERTING_LEVEL to
    ''' NIMC_HS_INVERTING_DI. operation uses the same single/buffered pair as breakpoints,
    ''' NIMC_OPERATION_SINGLE and NIMC_OPERATION_BUFFERED.
    ''' </summary>
    Declare Function flex_configure_hs_capture Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal captureMode As Short, ByVal operation As Short) As Integer

    ''' <summary>
    ''' Mode takes NIMC_DRIVE_SIGNAL_CLEAR_ALL (0), NIMC_IN_POSITION_MODE (1) or
    ''' NIMC_DRIVE_FAULT_MODE (2). port and pin pick the output line, and polarity takes the 0/1
    ''' active-level constants.
    ''' </summary>
    Declare Function flex_configure_drive_signal Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal port As Short, ByVal pin As Short, ByVal Mode As Short, ByVal polarity As Short) As Integer
    Declare Function flex_read_drive_signal_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_drive_signal_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef driveStatus As Short) As Integer

    ''' <summary>
    ''' Both motion I/O declares take Integer board and axis IDs and a ByRef Short data. The
    ''' execution-data read on the next line returns its value through that ByRef argument, so it
    ''' must be given a variable rather than a literal.
    ''' </summary>
    Declare Function flex_load_motion_io_parameter Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
    Declare Function flex_read_motion_io_execution_data Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer

    ''' <summary>
    ''' findType is a Short, but the NIMC_FIND_ constants (0 to 5) are declared Integer, so under
    ''' Option Strict On the call needs CShort(NIMC_FIND_HOME_REFERENCE). The same conversion
    ''' applies to flex_load_reference_parameter and flex_get_reference_parameter.
    ''' </summary>
    Declare Function flex_find_reference Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal findType As Short) As Integer
    ''' <summary>
    ''' Polls like flex_wait_for_move_complete, for up to timeout, once per pollingInterval. It
    ''' holds the calling thread for that time and leaves the result in the ByRef found.
    ''' </summary>
    Declare Function flex_wait_reference Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal timeout As Integer, ByVal pollingInterval As Integer, ByRef found As Short) As Integer
    Declare Function flex_read_reference_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal attr As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' attr takes the NIMC_HOME_FOUND to NIMC_FINDING_REFERENCE codes 0 to 7, which are Integers
    ''' and need CShort. value comes back in a ByRef Short.
    ''' </summary>
    Declare Function flex_read_reference_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal attr As Short, ByRef value As Short) As Integer
    Declare Function flex_check_reference Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByRef found As Short, ByRef finding As Short) As Integer
    ''' <summary>
    ''' attr takes the search attribute codes NIMC_INITIAL_SEARCH_DIRECTION (0) to
    ''' NIMC_SEARCH_DISTANCE (11). value is always a Double, so a direction such as
    ''' NIMC_REVERSE_DIRECTION (1) travels as 1.0.
    ''' </summary>
    Declare Function flex_load_reference_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal findType As Short, ByVal attr As Short, ByVal value As Double) As Integer
    ''' <summary>
    ''' Reads one attribute back through a ByRef Double, using the same findType and attr numbering
    ''' as the load call above.
    ''' </summary>
    Declare Function flex_get_reference_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal findType As Short, ByVal attr As Short, ByRef value As Double) As Integer

    Declare Function flex_find_home Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal directionMap As Short) As Integer
    ''' <summary>
    ''' direction takes NIMC_FORWARD_DIRECTION (0) or NIMC_REVERSE_DIRECTION (1). offset is a Short,
    ''' limited to −32768 to 32767.
    ''' </summary>
    Declare Function flex_find_index Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal direction As Short, ByVal offset As Short) As Integer

    ''' <summary>
    ''' clock takes one of the NIMC_PWM_FREQ_ codes 0 to 15. enable is a Short flag. Duty cycle is
    ''' loaded separately with flex_load_pwm_duty.
    ''' </summary>
    Declare Function flex_configure_pwm_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal PWMOutput As Short, ByVal enable As Short, ByVal clock As Short) As Integer

    Declare Function flex_enable_adcs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal reserved As Short, ByVal ADCMap As Short) As Integer
    Declare Function flex_enable_encoders Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal encoderMap As Short) As Integer
    ''' <summary>
    ''' outputValue is a signed Short, so a DAC is driven with values from −32768 to 32767.
    ''' </summary>
    Declare Function flex_load_dac Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal DAC As Short, ByVal outputValue As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_load_pwm_duty Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal PWMOutput As Short, ByVal dutycycle As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_read_encoder Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' encoderCounts comes back as a 32-bit Integer, so it can hold counts beyond the Short range
    ''' used by many other reads.
    ''' </summary>
    Declare Function flex_read_encoder_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByRef encoderCounts As Integer) As Integer
    Declare Function flex_read_port Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' portData is a Short bit pattern, one bit per line, matching the NIMC_DIO_BIT0 to
    ''' NIMC_DIO_BIT7 bit positions.
    ''' </summary>
    Declare Function flex_read_port_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByRef portData As Short) As Integer
    Declare Function flex_reset_encoder Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal encoder As Short, ByVal Position As Integer, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' destination and source take numbers from the RTSI, HS capture, breakpoint, phase and index
    ''' groups declared further down. Several of those groups share values, e.g. 9 is both
    ''' NIMC_HS_CAPTURE2 and NIMC_BREAKPOINT1, so the role of the argument decides what a number
    ''' names.
    ''' </summary>
    Declare Function flex_select_signal Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal destination As Short, ByVal source As Short) As Integer

    Declare Function flex_read_adc16 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' ADCValue is a 32-bit Integer here, whereas the deprecated flex_read_adc_rtn returns a Short.
    ''' </summary>
    Declare Function flex_read_adc16_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByRef ADCValue As Integer) As Integer
    ''' <summary>
    ''' range takes NIMC_ADC_UNIPOLAR_5 (0) to NIMC_ADC_BIPOLAR_10 (3).
    ''' </summary>
    Declare Function flex_set_adc_range Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByVal range As Short) As Integer

    ''' <summary>
    ''' frequency takes an ordinal code, NIMC_ENCODER_FILTER_25_6MHz (0) to
    ''' NIMC_ENCODER_FILTER_DISABLED (11), not a frequency in hertz.
    ''' </summary>
    Declare Function flex_configure_encoder_filter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal frequency As Short) As Integer
    Declare Function flex_configure_encoder_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal indexPolarity As Short, ByVal phaseAPolarity As Short, ByVal phaseBPolarity As Short) As Integer

    ''' <summary>
    ''' directionMap is a Short bit map, one bit per port line, set per port number. The deprecated
    ''' flex_set_port_dir takes the same types under the name direction.
    ''' </summary>
    Declare Function flex_set_port_direction Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal directionMap As Short) As Integer
    ''' <summary>
    ''' Adds an inputVector to the mustOn/mustOff pair of the deprecated flex_set_port_momo. This
    ''' lets one call name bits to drive on and bits to drive off together.
    ''' </summary>
    Declare Function flex_set_port Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_set_port_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal portPolarityMap As Short) As Integer

    ''' <summary>
    ''' descriptionType takes NIMC_ERROR_ONLY (0) to NIMC_COMBINED_DESCRIPTION (3). commandID,
    ''' resourceID and errorCode have the same types as the ByRef outputs of
    ''' flex_read_error_msg_rtn, so those outputs can be passed straight in. charArray is an ANSI
    ''' String, and sizeOfArray is ByRef, so the library can write a length back into the caller's
    ''' Integer.
    ''' </summary>
    Declare Function flex_get_error_description Lib "FlexMotion32.dll" (ByVal descriptionType As Short, ByVal errorCode As Integer, ByVal commandID As Short, ByVal resourceID As Short, ByVal charArray As String, ByRef sizeOfArray As Integer) As Integer

    ''' <summary>
    ''' informationType is an Integer, and the NIMC_ attribute constants from NIMC_BOARD_FAMILY on
    ''' are Shorts that widen without conversion. The answer comes back in the ByRef
    ''' informationValue.
    ''' </summary>
    Declare Function flex_get_motion_board_info Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal informationType As Integer, ByRef informationValue As Integer) As Integer
    ''' <summary>
    ''' The text forms pair an ANSI String with a ByRef size, like flex_get_error_description, so
    ''' the size variable the caller passes may hold a different value after the call.
    ''' </summary>
    Declare Function flex_get_motion_board_info_string Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal informationType As Integer, ByVal charArray As String, ByRef sizeOfArray As Integer) As Integer
    Declare Function flex_get_motion_board_name Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal charArray As String, ByRef sizeOfArray As Integer) As Integer

    ''' <summary>
    ''' errorCode is an Integer because the NIMC_ error codes, e.g. −70001, lie outside the Short
    ''' range of −32768 to 32767. commandID and resourceID come back as Shorts.
    ''' </summary>
    Declare Function flex_read_error_msg_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Integer) As Integer
    ''' <summary>
    ''' Returns the same three values as flex_read_error_msg_rtn, plus lineNumber and fileNumber as
    ''' ByRef Shorts.
    ''' </summary>
    Declare Function flex_read_error_msg_detail_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Integer, ByRef lineNumber As Short, ByRef fileNumber As Short) As Integer
    ''' <summary>
    ''' Has the same output parameters as flex_read_error_msg_rtn.
    ''' </summary>
    Declare Function flex_get_last_error Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Integer) As Integer

    ''' <summary>
    ''' attr is a Short, but the flex_setu32 attribute constants further down, such as
    ''' NIMC_STEP_DUTY_CYCLE (&amp;H600 = 1536), are Integers. They fit a Short but need CShort
    ''' under Option Strict On. The u32 pair moves Integer values and the f64 pair moves Doubles,
    ''' and each get form writes back through a ByRef value.
    ''' </summary>
    Declare Function flex_getu32 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByRef value As Integer) As Integer
    Declare Function flex_setu32 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByVal value As Integer) As Integer
    Declare Function flex_getf64 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByRef value As Double) As Integer
    Declare Function flex_setf64 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByVal value As Double) As Integer

    ''' <summary>
    ''' flex_begin_store and flex_end_store take the same program number and bracket the commands in
    ''' between. flex_read_program_status_rtn reports NIMC_PROGRAM_STORING (3) while a program is in
    ''' that state.
    ''' </summary>
    Declare Function flex_begin_store Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
    Declare Function flex_end_store Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
    ''' <summary>
    ''' labelNumber here is the target that flex_jump_on_event refers to by the same Short number.
    ''' </summary>
    Declare Function flex_insert_program_label Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal labelNumber As Short) As Integer
    ''' <summary>
    ''' condition takes the NIMC_CONDITION_ codes 0 to 24. mustOn and mustOff are bit masks, and
    ''' matchType takes NIMC_MATCH_ALL (0) or NIMC_MATCH_ANY (1). The deprecated
    ''' flex_jump_label_on_condition has the same parameter list.
    ''' </summary>
    Declare Function flex_jump_on_event Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal labelNumber As Short) As Integer
    ''' <summary>
    ''' delayTime is a 32-bit Integer, unlike the Short timeout of flex_wait_on_event.
    ''' </summary>
    Declare Function flex_load_delay Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal delayTime As Integer) As Integer
    Declare Function flex_pause_prog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
    Declare Function flex_read_program_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' programStatus matches the NIMC_PROGRAM_ codes: DONE 0, PLAYING 1, PAUSED 2, STORING 3.
    ''' </summary>
    Declare Function flex_read_program_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short, ByRef programStatus As Short) As Integer
    Declare Function flex_run_prog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
    Declare Function flex_set_status_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
    Declare Function flex_stop_prog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
    ''' <summary>
    ''' waitType takes NIMC_WAIT (0) or NIMC_WAIT_OR (1). condition, the masks and matchType work as
    ''' in flex_jump_on_event. timeout is a Short, so it cannot exceed 32767. The deprecated
    ''' flex_wait_on_condition has the same parameter list.
    ''' </summary>
    Declare Function flex_wait_on_event Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal waitType As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal timeout As Short, ByVal returnVector As Short) As Integer

    ''' <summary>
    ''' timeSlice is a Short. The module declares NIMC_MAX_TIMESLICE as 20 for this setting.
    ''' </summary>
    Declare Function flex_load_program_time_slice Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short, ByVal timeSlice As Short, ByVal inputVector As Short) As Integer

    Declare Function flex_load_description Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal object_Renamed As Short, ByVal description As String) As Integer
    ''' <summary>
    ''' operation takes NIMC_OBJECT_SAVE (0), NIMC_OBJECT_DELETE (1) or NIMC_OBJECT_FREE (2). These
    ''' are the same choices the deprecated flex_save_object, flex_delete_object and
    ''' flex_free_object make by name.
    ''' </summary>
    Declare Function flex_object_mem_manage Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal object_Renamed As Short, ByVal operation As Short) As Integer
    ''' <summary>
    ''' The description comes back through an ANSI String argument with no size parameter beside it,
    ''' unlike the error and board-info text calls.
    ''' </summary>
    Declare Function flex_read_description_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal object_Renamed As Short, ByVal description As String) As Integer
    ''' <summary>
    ''' rec must be a registryRecord variable, and the library fills its 12-byte layout for the
    ''' record at Index.
    ''' </summary>
    Declare Function flex_read_registry_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Index As Short, ByRef rec As registryRecord) As Integer

    ''' <summary>
    ''' The variable operations take onboard variable numbers as Shorts and name their result by
    ''' returnVector, so none of them returns a value to the caller. flex_read_var_rtn is the one
    ''' that hands a variable's value back to VB.
    ''' </summary>
    Declare Function flex_add_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_and_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_div_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' The argument order differs from the other variable calls: value, a 32-bit Integer, comes
    ''' before the Short variable number it is stored into.
    ''' </summary>
    Declare Function flex_load_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal value As Integer, ByVal variable1 As Short) As Integer
    Declare Function flex_lshift_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal logicalShift As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_mult_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_not_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_or_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' value comes back as a 32-bit Integer, the same width flex_load_var stores.
    ''' </summary>
    Declare Function flex_read_var_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByRef value As Integer) As Integer
    Declare Function flex_sub_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_xor_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer

    Declare Function flex_clear_pu_status Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
    ''' <summary>
    ''' Mode takes NIMC_SEND_COMMAND (0), NIMC_SEND_AND_READ (1) or NIMC_READ_RDB (2). resource,
    ''' command_Renamed and data are ByRef Shorts, so the call can write into each of them, and
    ''' wordCount gives the count of words.
    ''' </summary>
    Declare Function flex_communicate Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Mode As Short, ByVal wordCount As Short, ByRef resource As Short, ByRef command_Renamed As Short, ByRef data As Short, ByVal vector As Short) As Integer
    Declare Function flex_flush_rdb Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
    Declare Function flex_enable_auto_start Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal enableOrDisable As Short, ByVal programToExecute As Short) As Integer
    Declare Function flex_enable_shutdown Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
    Declare Function flex_enable_1394_watchdog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal enableOrDisable As Short) As Integer
    ''' <summary>
    ''' csr is a Short bit pattern tested with the status constants from NIMC_READY_TO_RECEIVE
    ''' (&amp;H1) to NIMC_HARDWARE_FAIL (&amp;H80). For example, csr = &amp;H23 has
    ''' NIMC_READY_TO_RECEIVE, NIMC_DATA_IN_RDB and NIMC_POWER_UP_RESET set.
    ''' </summary>
    Declare Function flex_read_csr_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef csr As Short) As Integer
    Declare Function flex_reset_defaults Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
    ''' <summary>
    ''' Takes only the board ID, as do flex_reset_defaults and the other board-wide calls in this
    ''' group.
    ''' </summary>
    Declare Function flex_save_defaults Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
    Declare Function flex_set_irq_mask Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mask As Short) As Integer
    ''' <summary>
    ''' temperature is written into a caller Double.
    ''' </summary>
    Declare Function flex_read_board_temperature Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef temperature As Double) As Integer
    ''' <summary>
    ''' Every output is a ByRef Short: number, wordCount, resource, command_Renamed and commandData.
    ''' </summary>
    Declare Function flex_read_rdb Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef number As Short, ByRef wordCount As Short, ByRef resource As Short, ByRef command_Renamed As Short, ByRef commandData As Short) As Integer

    ' Deprecated Functions for backward compatibility.

    Declare Function flex_configure_inhibit_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axismap As Short, ByVal polarityMap As Short) As Integer
    ''' <summary>
    ''' modeAndPolarityMap packs output mode and polarity into one Short map.
    ''' flex_configure_stepper_output takes the same settings as separate arguments.
    ''' </summary>
    Declare Function flex_config_step_mode_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByVal modeAndPolarityMap As Short) As Integer
    ''' <summary>
    ''' Identical parameter list to flex_enable_axis, including the PIDRate code.
    ''' flex_configure_inhibits on the next line likewise matches flex_configure_inhibit_output
    ''' argument for argument.
    ''' </summary>
    Declare Function flex_enable_axes Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal reserved As Short, ByVal PIDRate As Short, ByVal axismap As Short) As Integer
    Declare Function flex_configure_inhibits Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axismap As Short, ByVal polarityMap As Short) As Integer
    ''' <summary>
    ''' Same role as flex_enable_axis_limit, but with Short limit maps instead of Integers. The FL_
    ''' Byte masks widen into either type.
    ''' </summary>
    Declare Function flex_enable_limits Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal forwardLimitMap As Short, ByVal reverseLimitMap As Short) As Integer
    Declare Function flex_read_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal returnVector As Short) As Integer
    ''' <summary>
    ''' Same parameter list as flex_read_axis_limit_status_rtn.
    ''' </summary>
    Declare Function flex_read_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByRef forwardLimitStatus As Short, ByRef reverseLimitStatus As Short) As Integer
    Declare Function flex_set_limit_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal forwardPolarityMap As Short, ByVal reversePolarityMap As Short) As Integer
    Declare Function flex_read_dac_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_dac_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef positiveStatus As Short, ByRef negativeStatus As Short) As Integer
    Declare Function flex_set_breakpoint_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_set_inhibit_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
    Declare Function flex_wait_on_condition Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal waitType As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal timeout As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_jump_label_on_condition Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal labelNumber As Short) As Integer
    ''' <summary>
    ''' Returns ADCValue as a Short through flex_read_adc_rtn, whereas flex_read_adc16_rtn returns
    ''' an Integer.
    ''' </summary>
    Declare Function flex_read_adc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_adc_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByRef ADCValue As Short) As Integer
    Declare Function flex_enable_encs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal encmap As Short) As Integer
    ''' <summary>
    ''' The older arc calls take an extra device Short and Integer angles. The current
    ''' flex_load_circular_arc, flex_load_spherical_arc and flex_load_helical_arc take Double
    ''' angles.
    ''' </summary>
    Declare Function flex_load_2d_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal radius As Integer, ByVal startangle As Integer, ByVal travelangle As Integer, ByVal inpvect As Short) As Integer
    Declare Function flex_load_3d_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal radius As Integer, ByVal planepitch As Integer, ByVal planeyaw As Integer, ByVal startangle As Integer, ByVal travelangle As Integer, ByVal inpvect As Short) As Integer
    Declare Function flex_load_helix Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal radius As Integer, ByVal startangle As Integer, ByVal travelangle As Integer, ByVal lineartravel As Integer, ByVal inpvect As Short) As Integer
    Declare Function flex_enable_gear Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal axismap As Short) As Integer
    Declare Function flex_acq_traj_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal axismap As Short, ByVal numsamps As Short, ByVal timeperiod As Short) As Integer
    Declare Function flex_read_traj_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    ''' <summary>
    ''' retdata is a Short here but an Integer in flex_read_trajectory_data_rtn.
    ''' </summary>
    Declare Function flex_read_traj_data_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef retdata As Short) As Integer
    Declare Function flex_read_rs_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_rs_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef Status As Short) As Integer
    Declare Function flex_read_motoff_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_motoff_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef Status As Short) As Integer
    Declare Function flex_read_dac_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_dac_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef Status As Short) As Integer
    ''' <summary>
    ''' Same parameter list as flex_load_pid_parameters, so it also reads a whole PidVals block
    ''' through ByRef.
    ''' </summary>
    Declare Function flex_load_loop_params Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef PIDValues As PidVals, ByVal inputVector As Short) As Integer
    ''' <summary>
    ''' The one-gain loaders from flex_load_kp to flex_load_vff each name their gain in the function
    ''' name. flex_load_single_pid_parameter does the same by taking NIMC_KP to NIMC_VFF as
    ''' parameterType.
    ''' </summary>
    Declare Function flex_load_kp Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal kp As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_ki Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal ki As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_ilim Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal ilim As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_kd Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal kd As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_td Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal td As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_kv Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal kv As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_aff Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal aff As Short, ByVal inpvect As Short) As Integer
    Declare Function flex_load_vff Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal vff As Short, ByVal inpvect As Short) As Integer
    ''' <summary>
    ''' flex_load_accel and flex_load_decel take a 32-bit Integer rate, and the _rpsps pair takes a
    ''' Double. flex_load_acceleration and flex_load_rpsps select the direction with NIMC_ACCEL or
    ''' NIMC_DECEL instead.
    ''' </summary>
    Declare Function flex_load_accel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal Accel As Integer, ByVal inpvect As Short) As Integer
    Declare Function flex_load_decel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal decel As Integer, ByVal inpvect As Short) As Integer
    Declare Function flex_load_accel_rpsps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal rpsps As Double, ByVal inpvect As Short) As Integer
    Declare Function flex_load_decel_rpsps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal rpsps As Double, ByVal inpvect As Short) As Integer
    Declare Function flex_load_vel_override Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal overridescale As Short, ByVal inpvect As Short) As Integer
    ''' <summary>
    ''' flex_stop, flex_halt and flex_kill carry the stop kind in their names. flex_stop_motion
    ''' takes it as stopType from NIMC_DECEL_STOP, NIMC_HALT_STOP or NIMC_KILL_STOP.
    ''' </summary>
    Declare Function flex_stop Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axismap As Short) As Integer
    Declare Function flex_halt Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axismap As Short) As Integer
    Declare Function flex_kill Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axismap As Short) As Integer
    Declare Function flex_enable_lims Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal limmap As Short) As Integer
    Declare Function flex_enable_sw_lims Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal swlimmap As Short) As Integer
    Declare Function flex_read_lim_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_lim_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef limstatus As Short) As Integer
    Declare Function flex_read_sw_lim_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_sw_lim_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef swlimstatus As Short) As Integer
    Declare Function flex_read_pos_bp_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_pos_bp_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef bpstatus As Short) As Integer
    Declare Function flex_read_at_bp_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_at_bp_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef Status As Short) As Integer
    Declare Function flex_save_object Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short) As Integer
    Declare Function flex_delete_object Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short) As Integer
    Declare Function flex_free_object Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short) As Integer
    Declare Function flex_wait Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal cc As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal timeout As Short, ByVal retvect As Short) As Integer
    Declare Function flex_wait_or Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal cc As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal timeout As Short, ByVal retvect As Short) As Integer
    Declare Function flex_jump_label Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal labelNumber As Short) As Integer
    ''' <summary>
    ''' The four version reads each return an Integer through ByRef. flex_get_motion_board_info with
    ''' NIMC_BOOT_VERSION, NIMC_FIRMWARE_VERSION, NIMC_DSP_VERSION or NIMC_FPGA_VERSION reads the
    ''' same kinds of value through one entry point.
    ''' </summary>
    Declare Function flex_read_boot_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef bootver As Integer) As Integer
    Declare Function flex_read_firm_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef firmver As Integer) As Integer
    Declare Function flex_read_dsp_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef dspver As Integer) As Integer
    Declare Function flex_read_fpga_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef fpgaver As Integer) As Integer
    Declare Function flex_set_home_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal homepol As Short) As Integer
    Declare Function flex_enable_homes Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal homemap As Short) As Integer
    Declare Function flex_set_lim_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal polarity As Short) As Integer
    Declare Function flex_set_inhib_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
    Declare Function flex_config_inhibs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal axismap As Short, ByVal polmap As Short) As Integer
    Declare Function flex_read_home_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_home_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef homestatus As Short) As Integer
    Declare Function flex_read_vel_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_vel_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef Status As Short) As Integer
    Declare Function flex_insert_label Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal labelnum As Short) As Integer
    ''' <summary>
    ''' flex_load_vel, flex_read_vel, flex_read_vel_rtn and flex_load_vel_thresh have the same
    ''' parameter lists as flex_load_velocity, flex_read_velocity, flex_read_velocity_rtn and
    ''' flex_load_velocity_threshold.
    ''' </summary>
    Declare Function flex_load_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal Velocity As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_read_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
    Declare Function flex_read_vel_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef Velocity As Integer) As Integer
    Declare Function flex_load_vel_thresh Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal threshold As Integer, ByVal inputVector As Short) As Integer
    Declare Function flex_set_port_dir Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal direction As Short) As Integer
    ''' <summary>
    ''' counts and steps are Shorts, capped at 32767. flex_load_counts_steps_rev takes an Integer
    ''' count plus a unitType.
    ''' </summary>
    Declare Function flex_load_counts_rev Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal counts As Short) As Integer
    Declare Function flex_load_steps_rev Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal steps As Short) As Integer
    Declare Function flex_set_bp_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
    Declare Function flex_set_hs_cap_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal highSpeedCapturePolarity As Short) As Integer
    Declare Function flex_enable_hs_caps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal captureMap As Short) As Integer
    Declare Function flex_enable_bp Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enableMode As Short, ByVal actionOnBreakpoint As Short) As Integer
    Declare Function flex_set_port_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
    ''' <summary>
    ''' Same outputs as flex_read_error_msg_rtn, except that errorCode is a Short.
    ''' </summary>
    Declare Function flex_read_err_msg_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Short) As Integer
    ''' <summary>
    ''' Loads filterTime and runStopThreshold together. The current declares split these between
    ''' flex_load_velocity_filter_parameter and flex_load_run_stop_threshold.
    ''' </summary>
    Declare Function flex_load_vel_tc_rs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal filterTime As Short, ByVal runStopThreshold As Short, ByVal inputVector As Short) As Integer
    Declare Function flex_read_raw_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal retvect As Short) As Integer
    Declare Function flex_read_raw_vel_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef rawvel As Integer) As Integer
    Declare Function flex_set_axis_mode Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal axismode As Short) As Integer

    ' due to flex_configure_breakpoint_output and flex_configure_hs_capture_output driveMode
    Public Const FL_1_LIMIT_FWD As Byte = &H1
    ''' <summary>
    ''' Each of these is a single-bit mask per axis, bit 0 for axis 1 through bit 3 for axis 4.
    ''' Forward and reverse masks share values because they go into separate forwardLimitMap and
    ''' reverseLimitMap arguments; for example, FL_2_LIMIT_FWD Or FL_4_LIMIT_FWD is 2 Or 8 = 10.
    ''' </summary>
    Public Const FL_1_LIMIT_REV As Byte = &H1
    Public Const FL_2_LIMIT_FWD As Byte = &H2
    Public Const FL_2_LIMIT_REV As Byte = &H2
    Public Const FL_3_LIMIT_FWD As Byte = &H4
    Public Const FL_3_LIMIT_REV As Byte = &H4
    Public Const FL_4_LIMIT_FWD As Byte = &H8
    Public Const FL_4_LIMIT_REV As Byte = &H8

    ''' <summary>
    ''' Unlike the FL_n_LIMIT masks above, these run 1 to 8 in sequence, so they are not bit masks
    ''' and must not be combined with Or. For example, FL_1_LIMIT_FWD_SWITCH Or
    ''' FL_1_LIMIT_REV_SWITCH is 1 Or 2 = 3, which equals FL_2_LIMIT_FWD_SWITCH.
    ''' </summary>
    Public Const FL_1_LIMIT_FWD_SWITCH As Byte = &H1
    Public Const FL_1_LIMIT_REV_SWITCH As Byte = &H2
    Public Const FL_2_LIMIT_FWD_SWITCH As Byte = &H3
    Public Const FL_2_LIMIT_REV_SWITCH As Byte = &H4
    Public Const FL_3_LIMIT_FWD_SWITCH As Byte = &H5
    Public Const FL_3_LIMIT_REV_SWITCH As Byte = &H6
    Public Const FL_4_LIMIT_FWD_SWITCH As Byte = &H7
    Public Const FL_4_LIMIT_REV_SWITCH As Byte = &H8


    ' PCI/PXI-733x\PCI/PXI-734x
    Public Const NIMC_FALSE As Short = 0
    ''' <summary>
    ''' Short flags for the Short enable and flag arguments. Prefer them to VB Booleans:
    ''' CShort(True) is −1, not NIMC_TRUE's 1, and CShort(False) is 0.
    ''' </summary>
    Public Const NIMC_TRUE As Short = 1
    ' Inversion
    Public Const NON_INVERTING As Short = 0
    ''' <summary>
    ''' The inversion, polarity and drive-mode pairs below are all plain 0 and 1, so each is told
    ''' apart only by the parameter it is passed to.
    ''' </summary>
    Public Const INVERTING As Short = 1

    ' Polarity
    Public Const NIMC_ACTIVE_HIGH As Short = 0
    ''' <summary>
    ''' Taken by the polarity arguments of the stepper, inhibit, breakpoint-output and drive-signal
    ''' configuration calls.
    ''' </summary>
    Public Const NIMC_ACTIVE_LOW As Short = 1
    ' Drive Mode
    Public Const NIMC_OPEN_COLLECTOR As Short = 0
    ''' <summary>
    ''' Taken by the driveMode arguments, such as those of flex_configure_stepper_output and
    ''' flex_configure_breakpoint_output.
    ''' </summary>
    Public Const NIMC_TOTEM_POLE As Short = 1

    ' *** Begin Exclusive NI-Motion Constants and Function Prototypes  ***
    ' File-related
    Public Const NIMC_MAXBOARDS As Short = 32
    ''' <summary>
    ''' Both limits are plain Shorts, so a loop over board IDs bounded by NIMC_MAXBOARDS, or a text
    ''' buffer sized by NIMC_MAX_FILENAME_LEN, can use them directly.
    ''' </summary>
    Public Const NIMC_MAX_FILENAME_LEN As Short = 256

    ' Attributes returned by flex_get_motion_board_info and flex_get_motion_board_info_string ******
    Public Const NIMC_BOARD_FAMILY As Short = 1100
    ''' <summary>
    ''' Attribute numbers for the informationType Integer of flex_get_motion_board_info and
    ''' flex_get_motion_board_info_string. They are declared Short and widen without conversion.
    ''' </summary>
    Public Const NIMC_BOARD_TYPE As Short = 1120
    Public Const NIMC_BUS_TYPE As Short = 1130
    Public Const NIMC_NOT_APPLICABLE As Short = 1500
    Public Const NIMC_NUM_AXES As Short = 1510
    Public Const NIMC_NUM_LICENSED_AXES As Short = 1520
    Public Const NIMC_BOOT_VERSION As Short = 3010
    Public Const NIMC_FIRMWARE_VERSION As Short = 3020
    Public Const NIMC_DSP_VERSION As Short = 3030
    Public Const NIMC_FPGA_VERSION As Short = 3040
    ''' <summary>
    ''' NIMC_FPGA_VERSION and NIMC_FPGA1_VERSION are both 3040, so either name asks for the same
    ''' attribute, while NIMC_FPGA2_VERSION is 3050.
    ''' </summary>
    Public Const NIMC_FPGA1_VERSION As Short = 3040
    Public Const NIMC_FPGA2_VERSION As Short = 3050
    Public Const NIMC_CONTROLLER_SERIAL_NUMBER As Short = 2040
    Public Const NIMC_CONTROLLER_LOCAL_OR_REMOTE As Short = 2050
    Public Const NIMC_DRIVER_VERSION As Short = 2060
    Public Const NIMC_NUMBER_OF_COORDINATE_SPACES As Short = 2070
    Public Const NIMC_LICENSE_TYPE As Short = 2080
    Public Const NIMC_CLOSED_LOOP_CAPABLE As Short = 1150
    Public Const NIMC_FLEXMOTION_BOARD_CLASS As Short = 2030

    ' An enum of the corresponding values for each of the associated National Instruments Motion Control Boards.
    Public Const PCI_7330 As Short = 63
    ''' <summary>
    ''' Board-type numbers follow no model order; for example, the PCI and PXI forms of one model
    ''' are sometimes a step up and sometimes a step down. Compare a returned number against these
    ''' named constants rather than against ranges.
    ''' </summary>
    Public Const PXI_7330 As Short = 64
    Public Const PCI_7334 As Short = 32
    Public Const PXI_7334 As Short = 25
    Public Const PCI_7340 As Short = 61
    Public Const PXI_7340 As Short = 62
    Public Const PCI_7342 As Short = 37
    Public Const PXI_7342 As Short = 36
    Public Const PCI_7344 As Short = 28
    Public Const PXI_7344 As Short = 27
    Public Const PCI_7350 As Short = 34
    Public Const PXI_7350 As Short = 35
    Public Const PCI_7390 As Short = 71
    Public Const SOFTMOTION As Short = 99
    Public Const FW_7344 As Short = 31
    Public Const ENET_7344 As Short = 41
    Public Const SER_7340 As Short = 51


    Public Const NIMC_NI_MOTION As Short = 0
    ''' <summary>
    ''' NIMC_NI_MOTION and NIMC_FLEX_MOTION are both 0, so a family value of 0 matches either name,
    ''' and a Select Case listing both runs only the first matching Case.
    ''' </summary>
    Public Const NIMC_FLEX_MOTION As Short = 0
    Public Const NIMC_VALUE_MOTION As Short = 1

    ' Bus Type
    Public Const NIMC_ISA_BUS As Short = 0
    ''' <summary>
    ''' Bus-type codes 0 to 8, as returned for NIMC_BUS_TYPE; NIMC_UNKNOWN_BUS is 3, in the middle
    ''' of the range.
    ''' </summary>
    Public Const NIMC_PCI_BUS As Short = 1
    Public Const NIMC_PXI_BUS As Short = 2
    Public Const NIMC_UNKNOWN_BUS As Short = 3
    Public Const NIMC_1394_BUS As Short = 4
    Public Const NIMC_ENET_BUS As Short = 5
    Public Const NIMC_SERIAL_BUS As Short = 6
    Public Const NIMC_VIRTUAL_BUS As Short = 7
    Public Const NIMC_CAN_BUS As Short = 8

    '   Number of axes
    Public Const TWO_AXIS As Short = 2
    ''' <summary>
    ''' Each value equals the axis count it names, so TWO_AXIS to EIGHT_AXIS can be compared
    ''' directly with an axis number.
    ''' </summary>
    Public Const THREE_AXIS As Short = 3
    Public Const FOUR_AXIS As Short = 4
    Public Const SIX_AXIS As Short = 6 '  For SoftMotion Use Only
    Public Const EIGHT_AXIS As Short = 8 '    For SoftMotion Use Only
    '   board classes
    Public Const SERVO As Short = 0
    ''' <summary>
    ''' The board-class values 0 to 2 and the loop values 0 and 1 overlap each other and
    ''' NIMC_OPEN_LOOP / NIMC_CLOSED_LOOP. The same 0 therefore reads as SERVO, OPEN_LOOP or
    ''' NIMC_OPEN_LOOP depending on where it is used.
    ''' </summary>
    Public Const STEPPER As Short = 1
    Public Const SERVO_STEPPER As Short = 2
    Public Const OPEN_LOOP As Short = 0
    Public Const CLOSED_LOOP As Short = 1

    '   Type of OS
    Public Const NIMC_UNKNOWN_OS As Integer = 65535
    ''' <summary>
    ''' NIMC_UNKNOWN_OS is declared Integer because 65535 exceeds the Short maximum of 32767, while
    ''' the other OS codes fit in a Short.
    ''' </summary>
    Public Const NIMC_WIN95 As Short = 0
    Public Const NIMC_WIN98 As Short = 2
    Public Const NIMC_WINNT As Short = 3
    Public Const NIMC_WIN2000 As Short = 4 ' Also WINXP since it is NT Kernel based
    Public Const NIMC_PHARLAP As Short = 5
    Public Const NIMC_LINUX As Short = 6

    '   Types of NI platforms
    Public Const NIMC_NOTACTIVATED As Short = 0
    ''' <summary>
    ''' Platform codes step in thousands, with NIMC_NOTACTIVATED at 0. The small codes 1 to 7 that
    ''' follow belong to the board-specific NIMC_FLEX_ and NIMC_NI_MOTION_ sets, not to this
    ''' thousands scheme.
    ''' </summary>
    Public Const NIMC_NI_7300 As Short = 4000
    Public Const NIMC_CANOPEN As Short = 3000
    Public Const NIMC_NI_7400 As Short = 2000
    Public Const NIMC_ORMEC As Short = 1000
    Public Const NIMC_FLEX_7344 As Short = 1
    Public Const NIMC_FLEX_7334 As Short = 2
    Public Const NIMC_FLEX_7348 As Short = 3
    Public Const NIMC_FLEX_7342 As Short = 4
    ''' <summary>
    ''' The NIMC_FLEX_ and NIMC_NI_MOTION_ sets share the values 1 to 4, so a returned 3 matches one
    ''' name from each set, and only the context of the query shows which set applies.
    ''' </summary>
    Public Const NIMC_NI_MOTION_7344 As Short = 1
    Public Const NIMC_NI_MOTION_7334 As Short = 2
    Public Const NIMC_NI_MOTION_7350 As Short = 3
    Public Const NIMC_NI_MOTION_7342 As Short = 4
    Public Const NIMC_NI_MOTION_7340 As Short = 5
    Public Const NIMC_NI_MOTION_7330 As Short = 6
    Public Const NIMC_NI_MOTION_7390 As Short = 7
    ''' <summary>
    ''' The 0/1 answer for the NIMC_CONTROLLER_LOCAL_OR_REMOTE attribute.
    ''' </summary>
    Public Const NIMC_LOCAL_CONTROLLER As Short = 0
    Public Const NIMC_REMOTE_CONTROLLER As Short = 1
    Public Const NIMC_NI_7451 As Short = 2001
    Public Const NIMC_NI_7431 As Short = 2100


    '   Types of remote platforms
    Public Const NIMC_ORMEC_SMS_DRIVE As Short = 1001

    ''' <summary>
    ''' Remote device codes sit just above their platform code: 1001 above 1000, and the 3001 to
    ''' 3008 group above 3000. A code's thousands digit therefore matches its platform code.
    ''' </summary>
    Public Const NIMC_CANOPEN_COPLEY_ACCELNET_MODULE As Short = 3001
    Public Const NIMC_CANOPEN_COPLEY_XENUS As Short = 3002
    Public Const NIMC_CANOPEN_COPLEY_ACCELNET_PANEL_REV1 As Short = 3003
    Public Const NIMC_CANOPEN_COPLEY_ACCELNET_PANEL_REV2 As Short = 3004
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_MODULE As Short = 3005
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_PANEL As Short = 3006
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_PANEL2 As Short = 3007
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_MICRO_MODULE As Short = 3008


    '   flex_enable_axes\flex_configure_inhibits\flex_enable_lims\
    '   flex_enable_sw_lims\flex_set_pid_rate
    Public Const NIMC_DEVICE_ADDED As Short = 0
    ''' <summary>
    ''' Values 0 to 2 for the device-selection argument of the calls named in the comment above.
    ''' </summary>
    Public Const NIMC_DEVICE_FOUND As Short = 1
    Public Const NIMC_DEVICE_ALL As Short = 2

    '   PID Rate
    Public Const NIMC_PID_RATE_62_5 As Short = 0 '16kHz
    ''' <summary>
    ''' Ordinal codes for the PIDRate argument of flex_enable_axis. The number in each name is not
    ''' the value passed, e.g. NIMC_PID_RATE_500 is 7.
    ''' </summary>
    Public Const NIMC_PID_RATE_125 As Short = 1 'default
    Public Const NIMC_PID_RATE_188 As Short = 2
    Public Const NIMC_PID_RATE_250 As Short = 3
    Public Const NIMC_PID_RATE_313 As Short = 4
    Public Const NIMC_PID_RATE_375 As Short = 5
    Public Const NIMC_PID_RATE_438 As Short = 6
    Public Const NIMC_PID_RATE_500 As Short = 7

    ' Loop Mode-flex_set_stepper_loop_mode\
    Public Const NIMC_OPEN_LOOP As Short = 0 ' Same as step and direction
    ''' <summary>
    ''' Values for the loopMode argument of flex_set_stepper_loop_mode.
    ''' </summary>
    Public Const NIMC_CLOSED_LOOP As Short = 1 ' Differential
    Public Const NIMC_P_COMMAND As Short = 2

    ' Output Mode-flex_configure_stepper_output\
    Public Const NIMC_CLOCKWISE_COUNTERCLOCKWISE As Short = 0
    ''' <summary>
    ''' Values for the outputMode argument of flex_configure_stepper_output.
    ''' </summary>
    Public Const NIMC_STEP_AND_DIRECTION As Short = 1

    ' Unit Type-flex_load_counts_steps_rev\flex_set_hs_cap_pol\
    ' other hs_cap_pol except NIMC_HS_NON_INVERTING_DI and NIMC_HS_INVERTING_DI
    ' and flex_configure_hs_capture modeselect, flex_configure_breakpoint modeselect
    ' except NIMC_HS_NON_INVERTING_DI and NIMC_HS_INVERTING_DI
    Public Const NIMC_COUNTS As Short = 0
    ''' <summary>
    ''' Values for the unitType argument of flex_load_counts_steps_rev, reused as mode selections by
    ''' the calls named in the comment above.
    ''' </summary>
    Public Const NIMC_STEPS As Short = 1

    ' Commutation Mode-flex_load_commutation_parameter\flex_set_commutation_mode\flex_get_commutation_mode\
    Public Const NIMC_EXTERNAL_COMMUTATION As Short = 0
    ''' <summary>
    ''' Commutation modes 0 and 1. Through flex_load_commutation_parameter they travel as the
    ''' Doubles 0.0 and 1.0.
    ''' </summary>
    Public Const NIMC_ONBOARD_COMMUTATION As Short = 1

    ' Dimensionless Units-flex_load_advanced_control_parameter\flex_get_advanced_control_parameter\
    ' flex_load_pid_parameters
    Public Const NIMC_KP As Short = 0
    ''' <summary>
    ''' These indices follow the PidVals field order, so index n names the nth field, counting from
    ''' 0: NIMC_KD (3) is kd, the fourth field.
    ''' </summary>
    Public Const NIMC_KI As Short = 1
    Public Const NIMC_IL As Short = 2
    Public Const NIMC_KD As Short = 3
    Public Const NIMC_TD As Short = 4
    Public Const NIMC_KV As Short = 5
    Public Const NIMC_AFF As Short = 6
    Public Const NIMC_VFF As Short = 7

    ' Srticition Mode-flex_load_advanced_control_parameter\flex_get_advanced_control_parameter\
    Public Const NIMC_STATIC_FRICTION_MODE As Short = 0
    ''' <summary>
    ''' These share the parameterType argument with the gains above, so 0 stands for both NIMC_KP
    ''' and NIMC_STATIC_FRICTION_MODE. The constant's name, not its number, records the intent.
    ''' </summary>
    Public Const NIMC_STATIC_FRICTION_MAX_DEADZONE As Short = 3
    Public Const NIMC_STATIC_FRICTION_MIN_DEADZONE As Short = 4
    Public Const NIMC_STATIC_FRICTION_ITERM_OFFSET_FWD As Short = 5
    Public Const NIMC_STATIC_FRICTION_ITERM_OFFSET_REV As Short = 6

    ' Control Filters and PID update multiplier
    Public Const NIMC_PID_RATE_MULTIPLIER As Short = 7
    ''' <summary>
    ''' Codes 7 to 14 also fall in the same parameterType space; 7 is shared with NIMC_VFF.
    ''' </summary>
    Public Const NIMC_NOTCH_FILTER_FREQUENCY As Short = 8
    Public Const NIMC_NOTCH_FILTER_BANDWIDTH As Short = 9
    Public Const NIMC_NOTCH_FILTER_ENABLE As Short = 10
    Public Const NIMC_LOWPASS_FILTER_CUTOFF_FREQUENCY As Short = 11
    Public Const NIMC_LOWPASS_FILTER_ENABLE As Short = 12
    Public Const NIMC_SECONDARY_PID_MODE As Short = 13
    Public Const NIMC_CONTROL_LOOP_RATE As Short = 14

    ' PID Mode-flex_load_advanced_control_parameter 13
    Public Const NIMC_PID_DISABLED As Short = 0
    Public Const NIMC_PID_CHANGE_IN_FEEDBACK As Short = 1
    Public Const NIMC_PID_ACCELERATING As Short = 2
    Public Const NIMC_PID_MOVING As Short = 3
    Public Const NIMC_PID_MOVING_REVERSE As Short = 4

    ' PID update multiplier
    Public Const NIMC_MAX_PID_RATE_MULTIPLIER As Short = 100

    ' Static Friction Mode-flex_load_advanced_control_parameter\
    ' NIMC_STATIC_FRICTION_MODE == 0
    Public Const NIMC_STICTION_OFF As Short = 0
    Public Const NIMC_STICTION_ZERO_DAC As Short = 1
    Public Const NIMC_STICTION_KILL As Short = 2

    'High Level Commutation 
    Public Const NIMC_COMM_INITIALIZATION_TYPE As Short = 0
    ''' <summary>
    ''' attr codes 0 to 8 for flex_load_commutation_parameter, whose value is always a Double.
    ''' </summary>
    Public Const NIMC_COMM_FIND_ZERO_VOLT As Short = 1
    Public Const NIMC_COMM_FIND_ZERO_TIME As Short = 2
    Public Const NIMC_COMM_HALL_SENSOR_OFFSET As Short = 3
    Public Const NIMC_COMM_DIRECT_SET_PHASE As Short = 4
    Public Const NIMC_COMM_ELECTRICAL_CYCLE_COUNTS As Short = 5

    Public Const NIMC_COMM_HALL_SENSOR_TYPE As Short = 6
    Public Const NIMC_COMM_INITIALIZE_ON_BOOT As Short = 7
    Public Const NIMC_COMM_MODE As Short = 8
    ' NIMC_COMM_INITIALIZATION_TYPE
    Public Const NIMC_HALL_SENSOR As Short = 0
    ''' <summary>
    ''' Values for the NIMC_COMM_INITIALIZATION_TYPE setting, passed as the Doubles 0.0 to 2.0.
    ''' </summary>
    Public Const NIMC_SHAKE_AND_WAKE As Short = 1
    Public Const NIMC_DIRECT_SET As Short = 2

    ' NIMC_COMM_HALL_SENSOR_TYPE
    Public Const NIMC_HALL_SENSOR_TYPE_1 As Short = 0
    ''' <summary>
    ''' Values for the NIMC_COMM_HALL_SENSOR_TYPE setting.
    ''' </summary>
    Public Const NIMC_HALL_SENSOR_TYPE_2 As Short = 1

    ''' <summary>
    ''' At 16000 this still fits a Short, under the 32767 ceiling.
    ''' </summary>
    Public Const MAX_PIDLOOPRATE As Short = 16000

    ' Ring axis type
    Public Const NIMC_BOTH As Short = 0
    ''' <summary>
    ''' The 1 and 2 here match NIMC_ACCEL and NIMC_DECEL below, and NIMC_BOTH adds 0.
    ''' </summary>
    Public Const NIMC_ACCELERATION As Short = 1
    Public Const NIMC_DECELERATION As Short = 2

    ' acceleration type
    Public Const NIMC_ACCEL As Short = 1
    ''' <summary>
    ''' Values for accelerationType in flex_load_acceleration and flex_load_rpsps.
    ''' </summary>
    Public Const NIMC_DECEL As Short = 2

    'Operation Mode-flex_set_op_mode
    Public Const NIMC_ABSOLUTE_POSITION As Short = 0
    ''' <summary>
    ''' Values for operationMode in flex_set_op_mode. The mode set last decides how the next target
    ''' load is read.
    ''' </summary>
    Public Const NIMC_RELATIVE_POSITION As Short = 1
    Public Const NIMC_VELOCITY As Short = 2
    Public Const NIMC_RELATIVE_TO_CAPTURE As Short = 3
    Public Const NIMC_MODULUS_POSITION As Short = 4
    Public Const NIMC_ABSOLUTE_CONTOURING As Short = 5
    Public Const NIMC_RELATIVE_CONTOURING As Short = 6

    'Stop Type For flex_stop
    Public Const NIMC_DECEL_STOP As Short = 0
    ''' <summary>
    ''' Values for the stopType argument of flex_stop_motion.
    ''' </summary>
    Public Const NIMC_HALT_STOP As Short = 1
    Public Const NIMC_KILL_STOP As Short = 2

    'Trajectory Status Type
    Public Const NIMC_RUN_STOP_STATUS As Short = 0
    ''' <summary>
    ''' Ordinal statusType values for flex_read_trajectory_status. These are not the axis-status bit
    ''' masks below.
    ''' </summary>
    Public Const NIMC_MOTOR_OFF_STATUS As Short = 1
    Public Const NIMC_VELOCITY_THRESHOLD_STATUS As Short = 2
    Public Const NIMC_MOVE_COMPLETE_STATUS As Short = 3

    'axis Status Masks-flex_read_axis_status
    Public Const NIMC_RUN_STOP_BIT As Integer = &H1
    ''' <summary>
    ''' Single-bit masks over the Short axis status, tested with And. For example, a status of
    ''' &amp;H2402 has NIMC_PROFILE_COMPLETE_BIT (&amp;H2), NIMC_HOME_FOUND_BIT (&amp;H400) and
    ''' NIMC_DIRECTION_BIT (&amp;H2000) set.
    ''' </summary>
    Public Const NIMC_PROFILE_COMPLETE_BIT As Integer = &H2
    Public Const NIMC_AXIS_OFF_BIT As Integer = &H4
    Public Const NIMC_FOLLOWING_ERROR_BIT As Integer = &H8
    Public Const NIMC_LIMIT_SWITCH_BIT As Integer = &H10 ' Does not represent software limits
    Public Const NIMC_HOME_SWITCH_BIT As Integer = &H20
    Public Const NIMC_SW_LIMIT_BIT As Integer = &H40 ' Does not represent limit switches
    Public Const NIMC_AXIS_COMM_WATCHDOG_BIT As Integer = &H80 ' Applicable to NI 7400 controller only.
    ''' <summary>
    ''' Declared Integer so that &amp;H8000 stays the positive 32768. Anding with a sign-extended
    ''' Short status still isolates each bit.
    ''' </summary>
    Public Const NIMC_VELOCITY_THRESHOLD_BIT As Integer = &H100
    Public Const NIMC_POS_BREAKPOINT_BIT As Integer = &H200
    Public Const NIMC_HOME_FOUND_BIT As Integer = &H400
    Public Const NIMC_INDEX_FOUND_BIT As Integer = &H800
    Public Const NIMC_HIGH_SPEED_CAPTURE_BIT As Integer = &H1000
    Public Const NIMC_DIRECTION_BIT As Integer = &H2000 ' if cleared, moving in positive direction
    Public Const NIMC_BLEND_STATUS_BIT As Integer = &H4000
    Public Const NIMC_MOVE_COMPLETE_BIT As Integer = &H8000

    ''' <summary>
    ''' Upper bounds declared as Shorts, which the Short filter arguments can carry without
    ''' conversion.
    ''' </summary>
    Public Const MAX_VELOCITY_FILTER_CONSTANT As Short = 1000
    Public Const MAX_VELOCITY_UPDATE_INTERVAL As Short = 2500

    ' I/O brodcasted
    Public Const NIMC_GENERAL_PURPOSE_INPUT As Short = 0
    ''' <summary>
    ''' Ordinal codes 0 to 5, not bit masks.
    ''' </summary>
    Public Const NIMC_GENERAL_PURPOSE_OUTPUT As Short = 1
    Public Const NIMC_POSITION_DATA As Short = 2
    Public Const NIMC_BREAKPOINT_DATA As Short = 3
    Public Const NIMC_HS_CAPTURE_READBACK As Short = 4
    Public Const NIMC_CAMMING_POSITION As Short = 5

    ' Buffer states
    Public Const NIMC_BUFFER_NOT_EXIST As Short = 0
    ''' <summary>
    ''' Values reported in bufferState by flex_check_buffer_rtn.
    ''' </summary>
    Public Const NIMC_BUFFER_READY As Short = 1
    Public Const NIMC_BUFFER_ACTIVE As Short = 2
    Public Const NIMC_BUFFER_DONE As Short = 3
    Public Const NIMC_BUFFER_OLDDATASTOP As Short = 4

    'Modes
    Public Const NIMC_REGENERATION_NO_CHANGE As Short = 0
    Public Const NIMC_REGENERATION_LAST_WRITE As Short = 1 ' 1394 regeneration of position creates an infinite sequence of 'wraps' which is NO GOOD.

    'Buffered Contouring
    Public Const NIMC_MIN_CONTOURING_INTERVAL As Short = 10
    ''' <summary>
    ''' The minimum is a Short and the maximum a Double (90.5). Compare a Double interval against
    ''' both rather than rounding the maximum to an integer.
    ''' </summary>
    Public Const NIMC_MAX_CONTOURING_INTERVAL As Double = 90.5 ' Msec.
    ''' <summary>
    ''' A Short bound on spline points.
    ''' </summary>
    Public Const NIMC_MAX_SPLINE_POINTS As Short = 181

    ' Object
    Public Const NIMC_OBJECT_SAVE As Short = 0
    ''' <summary>
    ''' Values for the operation argument of flex_object_mem_manage.
    ''' </summary>
    Public Const NIMC_OBJECT_DELETE As Short = 1
    Public Const NIMC_OBJECT_FREE As Short = 2
    ''' <summary>
    ''' The object-type values 1 and 2 coincide with NIMC_OBJECT_DELETE and NIMC_OBJECT_FREE, so the
    ''' argument a value goes to decides its meaning.
    ''' </summary>
    Public Const NIMC_OBJECT_TYPE_PROGRAM As Short = 1
    Public Const NIMC_OBJECT_TYPE_BUFFER As Short = 2

    ' Condition Codes
    Public Const NIMC_CONDITION_LESS_THAN As Short = 0
    ''' <summary>
    ''' Values 0 to 24 for the condition argument of flex_jump_on_event and flex_wait_on_event. The
    ''' comparison codes 0 to 5 come first, followed by event conditions.
    ''' </summary>
    Public Const NIMC_CONDITION_EQUAL As Short = 1
    Public Const NIMC_CONDITION_LESS_THAN_OR_EQUAL As Short = 2
    Public Const NIMC_CONDITION_GREATER_THAN As Short = 3
    Public Const NIMC_CONDITION_NOT_EQUAL As Short = 4
    Public Const NIMC_CONDITION_GREATER_THAN_OR_EQUAL As Short = 5
    Public Const NIMC_CONDITION_TRUE As Short = 6
    Public Const NIMC_CONDITION_HOME_FOUND As Short = 7
    Public Const NIMC_CONDITION_INDEX_FOUND As Short = 8
    Public Const NIMC_CONDITION_HIGH_SPEED_CAPTURE As Short = 9
    Public Const NIMC_CONDITION_POSITION_BREAKPOINT As Short = 10
    Public Const NIMC_CONDITION_ANTICIPATION_TIME_BREAKPOINT As Short = 11
    Public Const NIMC_CONDITION_VELOCITY_THRESHOLD As Short = 12
    Public Const NIMC_CONDITION_MOVE_COMPLETE As Short = 13
    Public Const NIMC_CONDITION_PROFILE_COMPLETE As Short = 14
    Public Const NIMC_CONDITION_BLEND_COMPLETE As Short = 15
    Public Const NIMC_CONDITION_MOTOR_OFF As Short = 16
    Public Const NIMC_CONDITION_HOME_INPUT_ACTIVE As Short = 17
    Public Const NIMC_CONDITION_LIMIT_INPUT_ACTIVE As Short = 18
    Public Const NIMC_CONDITION_SOFTWARE_LIMIT_ACTIVE As Short = 19
    Public Const NIMC_CONDITION_PROGRAM_COMPLETE As Short = 20
    Public Const NIMC_CONDITION_IO_PORT_MATCH As Short = 21
    Public Const NIMC_CONDITION_CENTER_FOUND As Short = 22
    Public Const NIMC_CONDITION_FORWARD_LIMIT_FOUND As Short = 23
    Public Const NIMC_CONDITION_REVERSE_LIMIT_FOUND As Short = 24

    ' Match Types
    Public Const NIMC_MATCH_ALL As Short = 0
    ''' <summary>
    ''' Values for matchType. They decide whether a mustOn/mustOff pattern needs every named bit or
    ''' any one of them.
    ''' </summary>
    Public Const NIMC_MATCH_ANY As Short = 1

    ' Wait types
    Public Const NIMC_WAIT As Short = 0
    ''' <summary>
    ''' Values for waitType in flex_wait_on_event.
    ''' </summary>
    Public Const NIMC_WAIT_OR As Short = 1

    ' Program Status
    Public Const NIMC_PROGRAM_DONE As Short = 0
    ''' <summary>
    ''' Values of programStatus from flex_read_program_status_rtn.
    ''' </summary>
    Public Const NIMC_PROGRAM_PLAYING As Short = 1
    Public Const NIMC_PROGRAM_PAUSED As Short = 2
    Public Const NIMC_PROGRAM_STORING As Short = 3

    '   Modes
    Public Const NIMC_PROGRAM_DLOAD_STOP As Short = 0
    Public Const NIMC_PROGRAM_DLOAD_START As Short = 1
    Public Const NIMC_PROGRAM_DLOAD_PROGRESS As Short = 2

    ' max time allowed to each slice
    Public Const NIMC_MAX_TIMESLICE As Short = 20

    'Breakpoint-flex_configure_breakpoint
    Public Const NIMC_OPERATION_SINGLE As Short = 0
    ''' <summary>
    ''' Values for the operation argument of flex_configure_breakpoint and
    ''' flex_configure_hs_capture.
    ''' </summary>
    Public Const NIMC_OPERATION_BUFFERED As Short = 1
    ''' <summary>
    ''' Values 0 to 4 for enableMode in flex_configure_breakpoint.
    ''' </summary>
    Public Const NIMC_BREAKPOINT_OFF As Short = 0
    Public Const NIMC_ABSOLUTE_BREAKPOINT As Short = 1
    Public Const NIMC_RELATIVE_BREAKPOINT As Short = 2
    Public Const NIMC_MODULO_BREAKPOINT As Short = 3
    Public Const NIMC_PERIODIC_BREAKPOINT As Short = 4

    ' Action On Breakpoint
    Public Const NIMC_NO_CHANGE As Short = 0
    ''' <summary>
    ''' Values 0 to 4 for actionOnBreakpoint. This range is the same as enableMode's, so swapping
    ''' the two arguments cannot be caught by the types.
    ''' </summary>
    Public Const NIMC_RESET_BREAKPOINT As Short = 1
    Public Const NIMC_SET_BREAKPOINT As Short = 2
    Public Const NIMC_TOGGLE_BREAKPOINT As Short = 3
    Public Const NIMC_PULSE_BREAKPOINT As Short = 4

    ' Breakpoint Types
    Public Const NIMC_POSITION_BREAKPOINT As Short = 0
    ''' <summary>
    ''' Values for breakpointType in flex_read_breakpoint_status.
    ''' </summary>
    Public Const NIMC_ANTICIPATION_TIME_BREAKPOINT As Short = 1

    ''' <summary>
    ''' Values 0 to 5 for captureMode in flex_configure_hs_capture.
    ''' </summary>
    Public Const NIMC_HS_NON_INVERTING_LEVEL As Short = 0
    Public Const NIMC_HS_INVERTING_LEVEL As Short = 1
    Public Const NIMC_HS_LOW_TO_HIGH_EDGE As Short = 2
    Public Const NIMC_HS_HIGH_TO_LOW_EDGE As Short = 3
    Public Const NIMC_HS_NON_INVERTING_DI As Short = 4
    Public Const NIMC_HS_INVERTING_DI As Short = 5

    ' Ranges are only supported with the ADC16 on the PCI-7344
    Public Const NIMC_ADC_UNIPOLAR_5 As Short = 0
    ''' <summary>
    ''' Values for the range argument of flex_set_adc_range.
    ''' </summary>
    Public Const NIMC_ADC_BIPOLAR_5 As Short = 1
    Public Const NIMC_ADC_UNIPOLAR_10 As Short = 2
    Public Const NIMC_ADC_BIPOLAR_10 As Short = 3

    ' flex_enable_axis_limit\flex_read_axis_limit_status
    Public Const NIMC_LIMIT_INPUTS As Short = 0
    ''' <summary>
    ''' Values for limitType in flex_enable_axis_limit and flex_read_axis_limit_status.
    ''' </summary>
    Public Const NIMC_SOFTWARE_LIMITS As Short = 1
    Public Const NIMC_HOME_INPUTS As Short = 2

    '   HSC bits
    Public Const NIMC_HSC_TRIGGER1 As Short = 0
    ''' <summary>
    ''' Bit positions 0 to 7, not masks. The mask for NIMC_HSC_TRIGGER3 is 1 &lt;&lt; 2 = 4.
    ''' </summary>
    Public Const NIMC_HSC_TRIGGER2 As Short = 1
    Public Const NIMC_HSC_TRIGGER3 As Short = 2
    Public Const NIMC_HSC_TRIGGER4 As Short = 3
    Public Const NIMC_HSC_TRIGGER5 As Short = 4
    Public Const NIMC_HSC_TRIGGER6 As Short = 5
    Public Const NIMC_HSC_TRIGGER7 As Short = 6
    Public Const NIMC_HSC_TRIGGER8 As Short = 7

    '   This applies to both the actual filter circuitry
    '   and the quadrature decoding frequency.
    '   Note:  If external commutation is used then the E1394_ENCODER_FILTER_DISABLED
    '   will already be set.  In this situation a filter can not be enabled.
    Public Const NIMC_ENCODER_FILTER_25_6MHz As Short = 0
    ''' <summary>
    ''' Ordinal codes. The named frequency halves at each step, from 25.6 MHz at 0 to 25 kHz at 10,
    ''' and 11 turns the filter off.
    ''' </summary>
    Public Const NIMC_ENCODER_FILTER_12_8MHz As Short = 1
    Public Const NIMC_ENCODER_FILTER_6_4MHz As Short = 2
    Public Const NIMC_ENCODER_FILTER_3_2MHz As Short = 3
    Public Const NIMC_ENCODER_FILTER_1_6MHz As Short = 4
    Public Const NIMC_ENCODER_FILTER_800KHz As Short = 5
    Public Const NIMC_ENCODER_FILTER_400KHz As Short = 6
    Public Const NIMC_ENCODER_FILTER_200KHz As Short = 7
    Public Const NIMC_ENCODER_FILTER_100KHz As Short = 8
    Public Const NIMC_ENCODER_FILTER_50KHz As Short = 9
    Public Const NIMC_ENCODER_FILTER_25KHz As Short = 10
    Public Const NIMC_ENCODER_FILTER_DISABLED As Short = 11

    ' flex_read_port\flex_set_port
    Public Const NIMC_DIO_BIT0 As Short = 0
    Public Const NIMC_DIO_BIT1 As Short = 1
    Public Const NIMC_DIO_BIT2 As Short = 2
    Public Const NIMC_DIO_BIT3 As Short = 3
    Public Const NIMC_DIO_BIT4 As Short = 4
    Public Const NIMC_DIO_BIT5 As Short = 5
    Public Const NIMC_DIO_BIT6 As Short = 6
    Public Const NIMC_DIO_BIT7 As Short = 7

    ''' <summary>
    ''' Bit positions like the DIO bits, applied to the RTSI port.
    ''' </summary>
    Public Const NIMC_RTSI_BIT0 As Short = 0
    Public Const NIMC_RTSI_BIT1 As Short = 1
    Public Const NIMC_RTSI_BIT2 As Short = 2
    Public Const NIMC_RTSI_BIT3 As Short = 3
    Public Const NIMC_RTSI_BIT4 As Short = 4
    Public Const NIMC_RTSI_BIT5 As Short = 5
    Public Const NIMC_RTSI_BIT6 As Short = 6
    Public Const NIMC_RTSI_BIT7 As Short = 7

    Public Const NIMC_OUTPUT As Short = 0
    ''' <summary>
    ''' Direction values 0 and 1 for port lines.
    ''' </summary>
    Public Const NIMC_INPUT As Short = 1

    Public Const NIMC_PWM_FREQ_SCALE_512 As Short = 0
    ''' <summary>
    ''' Ordinal codes for clock in flex_configure_pwm_output. Codes 0 to 6 and 8 to 14 rise with the
    ''' frequency in their names, while 7 and 15 are external-clock selections, so code order and
    ''' frequency order differ at those two.
    ''' </summary>
    Public Const NIMC_PWM_FREQ_SCALE_1K As Short = 1
    Public Const NIMC_PWM_FREQ_SCALE_2K As Short = 2
    Public Const NIMC_PWM_FREQ_SCALE_4K As Short = 3
    Public Const NIMC_PWM_FREQ_SCALE_8K As Short = 4
    Public Const NIMC_PWM_FREQ_SCALE_16K As Short = 5
    Public Const NIMC_PWM_FREQ_SCALE_33K As Short = 6
    Public Const NIMC_PWM_FREQ_EXT_CLK_256 As Short = 7
    Public Const NIMC_PWM_FREQ_SCALE_65K As Short = 8
    Public Const NIMC_PWM_FREQ_SCALE_131K As Short = 9
    Public Const NIMC_PWM_FREQ_SCALE_262K As Short = 10
    Public Const NIMC_PWM_FREQ_SCALE_524K As Short = 11
    Public Const NIMC_PWM_FREQ_SCALE_1048K As Short = 12
    Public Const NIMC_PWM_FREQ_SCALE_2097K As Short = 13
    Public Const NIMC_PWM_FREQ_SCALE_4194K As Short = 14
    Public Const NIMC_PWM_FREQ_EXT_CLK_33K As Short = 15

    '   Select Signal Destinations and Sources
    '   RTSI Pin For\flex_select_signal\flex_brdcast_inpflex_configure_drive_signal
    '   Hard drive signal NIMC_RTSI_SOFTWARE_PORT is not applicable for install(configure) drive \
    '   signal on RTSI pins, but it can be for reading back the current status of NI-RTSI backplane.
    Public Const NIMC_RTSI0 As Short = 0 ' open
    Public Const NIMC_RTSI1 As Short = 1 ' breakpoint1
    Public Const NIMC_RTSI2 As Short = 2 ' breakpoint2
    Public Const NIMC_RTSI3 As Short = 3 ' shutdown
    Public Const NIMC_RTSI4 As Short = 4 ' watchdog
    Public Const NIMC_RTSI5 As Short = 5 ' breakpoint3
    Public Const NIMC_RTSI6 As Short = 6 ' A1
    Public Const NIMC_RTSI7 As Short = 7 ' B1

    ''' <summary>
    ''' HS capture numbers 8 to 15 overlap NIMC_TRIGGER_INPUT (8), NIMC_BREAKPOINT1 to 4 (9 to 12),
    ''' NIMC_RTSI_SOFTWARE_PORT (13), NIMC_DONT_DRIVE (14) and NIMC_BREAKPOINT5 (15). Which one a
    ''' number names depends on the argument it is passed to.
    ''' </summary>
    Public Const NIMC_HS_CAPTURE1 As Short = 8
    Public Const NIMC_HS_CAPTURE2 As Short = 9
    Public Const NIMC_HS_CAPTURE3 As Short = 10
    Public Const NIMC_HS_CAPTURE4 As Short = 11
    Public Const NIMC_HS_CAPTURE5 As Short = 12
    Public Const NIMC_HS_CAPTURE6 As Short = 13
    Public Const NIMC_HS_CAPTURE7 As Short = 14
    Public Const NIMC_HS_CAPTURE8 As Short = 15

    ''' <summary>
    ''' Shares 8 with NIMC_HS_CAPTURE1.
    ''' </summary>
    Public Const NIMC_TRIGGER_INPUT As Short = 8

    ''' <summary>
    ''' Breakpoint numbers are not contiguous: 1 to 4 are 9 to 12, 5 and 6 are 15 and 16, and 7 and
    ''' 8 are 49 and 50. They cannot be computed as 8 + n, because 8 + 5 = 13 is
    ''' NIMC_RTSI_SOFTWARE_PORT.
    ''' </summary>
    Public Const NIMC_BREAKPOINT1 As Short = 9
    Public Const NIMC_BREAKPOINT2 As Short = 10
    Public Const NIMC_BREAKPOINT3 As Short = 11
    Public Const NIMC_BREAKPOINT4 As Short = 12
    Public Const NIMC_BREAKPOINT5 As Short = 15
    Public Const NIMC_BREAKPOINT6 As Short = 16
    Public Const NIMC_BREAKPOINT7 As Short = 49
    Public Const NIMC_BREAKPOINT8 As Short = 50

    Public Const NIMC_PHASE_A1 As Short = 17
    Public Const NIMC_PHASE_A2 As Short = 18
    Public Const NIMC_PHASE_A3 As Short = 19
    Public Const NIMC_PHASE_A4 As Short = 20
    Public Const NIMC_PHASE_A5 As Short = 21
    Public Const NIMC_PHASE_A6 As Short = 22
    Public Const NIMC_PHASE_A7 As Short = 51
    Public Const NIMC_PHASE_A8 As Short = 52

    Public Const NIMC_PHASE_B1 As Short = 23
    Public Const NIMC_PHASE_B2 As Short = 24
    Public Const NIMC_PHASE_B3 As Short = 25
    Public Const NIMC_PHASE_B4 As Short = 26
    Public Const NIMC_PHASE_B5 As Short = 27
    Public Const NIMC_PHASE_B6 As Short = 28
    Public Const NIMC_PHASE_B7 As Short = 53
    Public Const NIMC_PHASE_B8 As Short = 54

    Public Const NIMC_INDEX1 As Short = 29
    Public Const NIMC_INDEX2 As Short = 30
    Public Const NIMC_INDEX3 As Short = 31
    Public Const NIMC_INDEX4 As Short = 32
    Public Const NIMC_INDEX5 As Short = 33
    Public Const NIMC_INDEX6 As Short = 34
    Public Const NIMC_INDEX7 As Short = 55
    Public Const NIMC_INDEX8 As Short = 56

    ''' <summary>
    ''' These signal numbers reuse values from the HS capture range (13 and 14).
    ''' NIMC_PXI_STAR_TRIGGER at 60 sits above every other signal number.
    ''' </summary>
    Public Const NIMC_RTSI_SOFTWARE_PORT As Short = 13
    Public Const NIMC_DONT_DRIVE As Short = 14
    Public Const NIMC_PXI_STAR_TRIGGER As Short = 60

    '   Used to clear drive signal in current port setting
    Public Const NIMC_DRIVE_SIGNAL_CLEAR_ALL As Short = 0
    ''' <summary>
    ''' Values for the Mode argument of flex_configure_drive_signal. NIMC_DRIVE_SIGNAL_CLEAR_ALL is
    ''' 0.
    ''' </summary>
    Public Const NIMC_IN_POSITION_MODE As Short = 1
    Public Const NIMC_DRIVE_FAULT_MODE As Short = 2

    '   Find types
    Public Const NIMC_FIND_HOME_REFERENCE As Integer = 0
    ''' <summary>
    ''' Declared Integer, while findType is a Short in every declare that takes it, so each use
    ''' needs CShort under Option Strict On.
    ''' </summary>
    Public Const NIMC_FIND_INDEX_REFERENCE As Integer = 1
    Public Const NIMC_FIND_CENTER_REFERENCE As Integer = 2
    Public Const NIMC_FIND_FORWARD_LIMIT_REFERENCE As Integer = 3
    Public Const NIMC_FIND_REVERSE_LIMIT_REFERENCE As Integer = 4
    Public Const NIMC_FIND_SEQUENCE_REFERENCE As Integer = 5
    ''' <summary>
    ''' Equals NIMC_FIND_SEQUENCE_REFERENCE, the highest find-type code, not the count of six codes
    ''' from 0 to 5. A loop For t = 0 To NIMC_MAX_FIND_TYPES therefore covers all six.
    ''' </summary>
    Public Const NIMC_MAX_FIND_TYPES As Short = 5

    ' Initial search direction (0 = forward, 1 = reverse)
    Public Const NIMC_INITIAL_SEARCH_DIRECTION As Integer = 0
    ' Final approach direction (0 = forward, 1 = reverse)
    Public Const NIMC_FINAL_APPROACH_DIRECTION As Integer = 1
    ' Into Limit = 0, Away From Limit = 1 (for center and limit search)
    Public Const NIMC_EDGE_TO_STOP_ON As Integer = 2
    ' Automatically enable the sequence search (only for sequence search)
    Public Const NIMC_SMART_ENABLE As Integer = 3
    ' for home,index reference search: null, resetPositionAtPrimaryPosition, resetPositionAtSecondaryPosition,
    ' resetPositionAtMiddleBetweenPrimaryAndSecondaryPosition. For move-to-center algorithm: null, resetPositionAtForwardLimit,
    ' resetPositionAtReverseLimit, both.
    Public Const NIMC_ENABLE_RESET_POSITION As Integer = 4
    ' Amount to move target relative to the actual offset reference position
    Public Const NIMC_OFFSET_POSITION As Integer = 5
    ' Only used for seekdone type 2
    Public Const NIMC_PRIMARY_RESET_POSITION As Integer = 6
    ''' <summary>
    ''' The reference-search attribute codes from NIMC_INITIAL_SEARCH_DIRECTION (0) to
    ''' NIMC_PHASEB_REFERENCE_STATE (13) are Integers. The attr argument of
    ''' flex_load_reference_parameter is a Short, so they need CShort under Option Strict On.
    ''' </summary>
    Public Const NIMC_SECONDARY_RESET_POSITION As Integer = 7
    ' Percent of Velocity
    Public Const NIMC_APPROACH_VELOCITY_PERCENT As Integer = 8
    ' Search order for Sequence Search
    Public Const NIMC_SEQUENCE_SEARCH_ORDER As Integer = 9
    ' Enable the search distance (only for sequence search to
    ' implement move-to-index/center algorithm)
    Public Const NIMC_ENABLE_SEARCH_DISTANCE As Integer = 10
    ' Amount to move axis target relative to the actual search distance
    Public Const NIMC_SEARCH_DISTANCE As Integer = 11
    '   The next two are for internal use only, not user settable
    '   Current state of the Phase A Input reference signal
    Public Const NIMC_PHASEA_REFERENCE_STATE As Integer = 12
    '   Current state of the Phase B Input reference signal
    Public Const NIMC_PHASEB_REFERENCE_STATE As Integer = 13

    '   HomeFound = Bit 0, IndexFound = Bit 1, CenterFound = Bit 2,
    '   ForwardLimitFound = Bit 3, ReverseLimitFound = Bit 4, ReferenceFound = Bit 5,
    '   CurrentSeqPhase = Bit 6, FindingReference = Bit 7

    '   Find home algorithm.
    Public Const NIMC_HOME_FOUND As Integer = 0
    '   Index (Z) Reference algorithm.
    Public Const NIMC_INDEX_FOUND As Integer = 1
    '   Move To Center Reference Algorithm.
    Public Const NIMC_CENTER_FOUND As Integer = 2
    '   Forward Limit
    Public Const NIMC_FORWARD_LIMIT_FOUND As Integer = 3
    '   Reverse Limit
    Public Const NIMC_REVERSE_LIMIT_FOUND As Integer = 4
    '   Reference Found (for sequence search)
    Public Const NIMC_REFERENCE_FOUND As Integer = 5
    '   Current Sequence Phase (for sequence search)
    Public Const NIMC_CURRENT_SEQUENCE_PHASE As Integer = 6
    '   Finding reference (for sequence search)
    Public Const NIMC_FINDING_REFERENCE As Integer = 7

    '   Pulse And Direction Params
    Public Const NIMC_FORWARD_DIRECTION As Short = 0
    ''' <summary>
    ''' Values for direction in flex_find_index, and the 0/1 meaning of the search-direction
    ''' attributes above.
    ''' </summary>
    Public Const NIMC_REVERSE_DIRECTION As Short = 1

    '   Forward/Reverse Direction Params
    Public Const NIMC_INTO_LIMIT As Short = 0
    ''' <summary>
    ''' Values for the NIMC_EDGE_TO_STOP_ON attribute, matching the 0/1 meaning in its comment.
    ''' </summary>
    Public Const NIMC_AWAY_FROM_LIMIT As Short = 1

    '   Gearing Params
    Public Const NIMC_ABSOLUTE_GEARING As Short = 0
    ''' <summary>
    ''' Values for absoluteOrRelative in flex_load_gear_ratio.
    ''' </summary>
    Public Const NIMC_RELATIVE_GEARING As Short = 1

    '   The next set of constants represent status bits returned on the NI-Motion
    '   status register as well as on the 1394 communication interface. The status
    '   register can be read via flex_read_csr_rtn or flex_read_csr. NOTE:  The status
    '   information is not necessarily associated only with the board that is being
    '   accessed. If one or more of the bits have a value of 1 then a pending error
    '   is present. Call flex_read_error_msg for details on the error.
    '   Commands can be sent whenever this value is set to 1.
    Public Const NIMC_READY_TO_RECEIVE As Integer = &H1
    '   If set(0x2), one or more return commands exist on return data buffer and safe
    '   to read
    Public Const NIMC_DATA_IN_RDB As Integer = &H2
    '   na, E_STOP   If set the previously sent packet contained an error.
    '   action, a E_STOP sent via flex_communicate or one of its varients will also set this bit
    Public Const NIMC_PACKET_ERROR As Integer = &H10
    ''' <summary>
    ''' NIMC_PACKET_ERROR and NIMC_E_STOP are both &amp;H10, so a set bit 4 in the status register
    ''' cannot by itself tell which one applies.
    ''' </summary>
    Public Const NIMC_E_STOP As Integer = &H10
    '   If set(0x20) the board was reset and lost all volatile settings
    Public Const NIMC_POWER_UP_RESET As Integer = &H20
    '   If set(0x40) a modal error message occurred and the error message was not cleared before sending another command
    Public Const NIMC_MODAL_ERROR_MSG As Integer = &H40
    '   unrecoverable error - requires board intervention (8054, 8055, 8056, 8063/4), flex_read_csr_rtn value 256 on timer2 error
    Public Const NIMC_HARDWARE_FAIL As Integer = &H80

    '   enum type for flex_get_error_decription
    Public Const NIMC_ERROR_ONLY As Short = 0
    ''' <summary>
    ''' Values for descriptionType in flex_get_error_description.
    ''' </summary>
    Public Const NIMC_FUNCTION_NAME_ONLY As Short = 1
    Public Const NIMC_RESOURCE_NAME_ONLY As Short = 2
    Public Const NIMC_COMBINED_DESCRIPTION As Short = 3

    '   Allowable values for flex_set_breakpoint_output_momo's mustOn\mustOff
    '   and flex_set_inhibit_output_momo's mustOn\mustOff, flex_set_port_momo's
    '   mustOn and mustOff, flex_set_status_momo's mustOn and mustOff, and value
    '   of NIMC_DIGITAL_INPUT_PORT for port in flex_jump_on_event's mustOn and
    '   mustOff
    Public Const NIMC_BP_WINDOW As Integer = &H200
    Public Const NIMC_PULL_IN_WINDOW As Integer = &H400
    Public Const NIMC_PULL_IN_TRIES As Integer = &H401

    '   Parameter Type for flex_setu32 and flex_getu32
    Public Const NIMC_STOP_TYPE_ON_SWITCH As Integer = &H403
    ''' <summary>
    ''' Attribute numbers for flex_setu32 and flex_getu32. Their attr parameter is a Short, so each
    ''' Integer here, e.g. &amp;H600 = 1536, needs CShort under Option Strict On.
    ''' </summary>
    Public Const NIMC_STEP_DUTY_CYCLE As Integer = &H600
    Public Const NIMC_DECEL_STOP_JERK As Integer = &H500
    Public Const NIMC_HOST_THROTTLE As Integer = 1234

    'For flex_set_communication_parameters()
    Public Const NIMC_RANGE_CHECK As Integer = 6789
    ''' <summary>
    ''' Like the setu32 attributes, these are Integers, and every one fits in a Short.
    ''' </summary>
    Public Const NIMC_BOUNCY_LIMIT_DETECTION As Integer = &H402
    Public Const NIMC_FE_HALT_COMPENSATION As Integer = &H900
    Public Const NIMC_HOST_LOOP_TIME As Integer = &H800

    ' Parameter Value for flex_setu32 and flex_getu32
    Public Const NIMC_BP_PULSE_WIDTH As Integer = &H201
    ''' <summary>
    ''' Stiction settings under flex_setu32 use &amp;H406 to &amp;H40A. The same-named settings for
    ''' flex_load_advanced_control_parameter use 0 and 3 to 6, so each number belongs to one call
    ''' and does not carry over to the other.
    ''' </summary>
    Public Const NIMC_STICTION_MODE As Integer = &H406
    Public Const NIMC_STICTION_MAX_DEADBAND As Integer = &H407
    Public Const NIMC_STICTION_MIN_DEADBAND As Integer = &H408
    Public Const NIMC_STICTION_ITERM_OFFSET_FWD As Integer = &H409
    Public Const NIMC_STICTION_ITERM_OFFSET_REV As Integer = &H40A
    Public Const NIMC_PROGRAM_AUTOSTART As Integer = &H300

    Public Const NIMC_BUS_TIMEOUT As Integer = &H100
    ''' <summary>
    ''' Value choices of 25 and 50 for the NIMC_STEP_DUTY_CYCLE attribute.
    ''' </summary>
    Public Const NIMC_STEP_DUTY_CYCLE_25 As Short = 25
    Public Const NIMC_STEP_DUTY_CYCLE_50 As Short = 50
    ''' <summary>
    ''' Both equal the Short maximum, 32767.
    ''' </summary>
    Public Const NIMC_MAX_PULL_IN_WINDOW As Short = 32767
    Public Const NIMC_MAX_PULL_IN_TRIES As Short = 32767
    Public Const NIMC_MAX_DECEL_STOP_JERK As Short = 1

    'flex_communicate & variants Mode values
    '   transmits command that requires no return data
    Public Const NIMC_SEND_COMMAND As Short = 0
    '   transmit command that requires return data
    Public Const NIMC_SEND_AND_READ As Short = 1
    '   reads data already in RDB
    Public Const NIMC_READ_RDB As Short = 2

    'flex_enable_1394_watchdog
    Public Const NIMC_ENABLE_1394_WATCHDOG As Short = 1
    ''' <summary>
    ''' Values for enableOrDisable in flex_enable_1394_watchdog, following the usual 1-on, 0-off
    ''' pattern of NIMC_TRUE and NIMC_FALSE.
    ''' </summary>
    Public Const NIMC_DISABLE_1394_WATCHDOG As Short = 0

    'flex_configure_1394_watchdog
    Public Const NIMC_EXTENDED_WATCHDOG As Short = 1
    Public Const NIMC_EXTENDED_ARC_INTERVAL As Short = 2

    'Packet Builder - Begin NI-Motion Packet Category Types
    '   Packet Category Types: dictated by most significant nibble of command
    '   value returned by packet builder functions
    Public Const NIMC_AXIS_CTRL As Integer = &H0
    ''' <summary>
    ''' The category is the high nibble of a resource number, and the low nibble counts within it.
    ''' For example, NIMC_ENCODER1 is 33 = &amp;H21, which is category &amp;H20 plus 1, and
    ''' NIMC_AXIS16 is 177 = &amp;HB1, which is NIMC_AXIS_EX_CTRL (&amp;HB0) plus 1.
    ''' </summary>
    Public Const NIMC_VECTOR_SPACE_CTRL As Integer = &H10
    Public Const NIMC_ENCODER_CTRL As Integer = &H20
    Public Const NIMC_DAC_CTRL As Integer = &H30
    Public Const NIMC_STEP_OUTPUT_CTRL As Integer = &H40
    Public Const NIMC_ADC_CTRL As Integer = &H50
    Public Const NIMC_ALTERNATE_EX_CTRL As Integer = &H60
    ''' <summary>
    ''' I/O port, PWM and program resources all sit in category &amp;H0, the same as axes. Their
    ''' numbers therefore coincide with axis numbers, e.g. NIMC_IO_PORT3 and NIMC_AXIS3 are both 3.
    ''' </summary>
    Public Const NIMC_IO_PORT_CTRL As Integer = &H0
    Public Const NIMC_PWM_CTRL As Integer = &H0
    Public Const NIMC_PROGRAM_CTRL As Integer = &H0
    Public Const NIMC_SECONDARY_ENCODER_CTRL As Integer = &H70
    Public Const NIMC_SECONDARY_DAC_CTRL As Integer = &H80
    Public Const NIMC_SECONDARY_ADC_CTRL As Integer = &H90
    Public Const NIMC_ALTERNATE_CTRL As Integer = &HA0
    Public Const NIMC_AXIS_EX_CTRL As Integer = &HB0
    Public Const NIMC_ENCODER_EX_CTRL As Integer = &HC0
    Public Const NIMC_DAC_EX_CTRL As Integer = &HD0
    Public Const NIMC_STEP_OUTPUT_EX_CTRL As Integer = &HE0
    Public Const NIMC_ADC_EX_CTRL As Integer = &HF0

    'Resource Values for Packet Builder
    'NIMC_AXIS_CTRL types
    Public Const NIMC_NOAXIS As Integer = 0
    ''' <summary>
    ''' NIMC_NOAXIS is 0, and axes 1 to 15 are numbered by their own value in category &amp;H0.
    ''' </summary>
    Public Const NIMC_AXIS1 As Integer = 1
    Public Const NIMC_AXIS2 As Integer = 2
    Public Const NIMC_AXIS3 As Integer = 3
    Public Const NIMC_AXIS4 As Integer = 4
    Public Const NIMC_AXIS5 As Integer = 5
    Public Const NIMC_AXIS6 As Integer = 6
    Public Const NIMC_AXIS7 As Integer = 7
    Public Const NIMC_AXIS8 As Integer = 8
    Public Const NIMC_AXIS9 As Integer = 9
    Public Const NIMC_AXIS10 As Integer = 10
    Public Const NIMC_AXIS11 As Integer = 11
    Public Const NIMC_AXIS12 As Integer = 12
    Public Const NIMC_AXIS13 As Integer = 13
    Public Const NIMC_AXIS14 As Integer = 14
    Public Const NIMC_AXIS15 As Integer = 15
    ''' <summary>
    ''' Axes 16 to 30 move to the extended category &amp;HB0, so axis n becomes &amp;HB0 + (n − 15).
    ''' For example, NIMC_AXIS20 is 176 + 5 = 181.
    ''' </summary>
    Public Const NIMC_AXIS16 As Integer = 177
    Public Const NIMC_AXIS17 As Integer = 178
    Public Const NIMC_AXIS18 As Integer = 179
    Public Const NIMC_AXIS19 As Integer = 180
    Public Const NIMC_AXIS20 As Integer = 181
    Public Const NIMC_AXIS21 As Integer = 182
    Public Const NIMC_AXIS22 As Integer = 183
    Public Const NIMC_AXIS23 As Integer = 184
    Public Const NIMC_AXIS24 As Integer = 185
    Public Const NIMC_AXIS25 As Integer = 186
    Public Const NIMC_AXIS26 As Integer = 187
    Public Const NIMC_AXIS27 As Integer = 188
    Public Const NIMC_AXIS28 As Integer = 189
    Public Const NIMC_AXIS29 As Integer = 190
    Public Const NIMC_AXIS30 As Integer = 191
    'NIMC_VECTOR_SPACE_CTRL types
    Public Const NIMC_VECTOR_SPACE1 As Integer = 17
    ''' <summary>
    ''' Vector spaces 1 to 15 are &amp;H10 + n, e.g. NIMC_VECTOR_SPACE3 is 19.
    ''' </summary>
    Public Const NIMC_VECTOR_SPACE2 As Integer = 18
    Public Const NIMC_VECTOR_SPACE3 As Integer = 19
    Public Const NIMC_VECTOR_SPACE4 As Integer = 20
    Public Const NIMC_VECTOR_SPACE5 As Integer = 21
    Public Const NIMC_VECTOR_SPACE6 As Integer = 22
    Public Const NIMC_VECTOR_SPACE7 As Integer = 23
    Public Const NIMC_VECTOR_SPACE8 As Integer = 24
    Public Const NIMC_VECTOR_SPACE9 As Integer = 25
    Public Const NIMC_VECTOR_SPACE10 As Integer = 26
    Public Const NIMC_VECTOR_SPACE11 As Integer = 27
    Public Const NIMC_VECTOR_SPACE12 As Integer = 28
    Public Const NIMC_VECTOR_SPACE13 As Integer = 29
    Public Const NIMC_VECTOR_SPACE14 As Integer = 30
    Public Const NIMC_VECTOR_SPACE15 As Integer = 31
    'NIMC_ENCODER_CTRL types
    Public Const NIMC_ENCODER1 As Integer = 33
    ''' <summary>
    ''' Encoders 1 to 15 are &amp;H20 + n, e.g. NIMC_ENCODER4 is 36.
    ''' </summary>
    Public Const NIMC_ENCODER2 As Integer = 34
    Public Const NIMC_ENCODER3 As Integer = 35
    Public Const NIMC_ENCODER4 As Integer = 36
    Public Const NIMC_ENCODER5 As Integer = 37
    Public Const NIMC_ENCODER6 As Integer = 38
    Public Const NIMC_ENCODER7 As Integer = 39
    Public Const NIMC_ENCODER8 As Integer = 40
    Public Const NIMC_ENCODER9 As Integer = 41
    Public Const NIMC_ENCODER10 As Integer = 42
    Public Const NIMC_ENCODER11 As Integer = 43
    Public Const NIMC_ENCODER12 As Integer = 44
    Public Const NIMC_ENCODER13 As Integer = 45
    Public Const NIMC_ENCODER14 As Integer = 46
    Public Const NIMC_ENCODER15 As Integer = 47
    ''' <summary>
    ''' Encoders 16 to 30 are &amp;HC0 + (n − 15), e.g. NIMC_ENCODER16 is 193.
    ''' </summary>
    Public Const NIMC_ENCODER16 As Integer = 193
    Public Const NIMC_ENCODER17 As Integer = 194
    Public Const NIMC_ENCODER18 As Integer = 195
    Public Const NIMC_ENCODER19 As Integer = 196
    Public Const NIMC_ENCODER20 As Integer = 197
    Public Const NIMC_ENCODER21 As Integer = 198
    Public Const NIMC_ENCODER22 As Integer = 199
    Public Const NIMC_ENCODER23 As Integer = 200
    Public Const NIMC_ENCODER24 As Integer = 201
    Public Const NIMC_ENCODER25 As Integer = 202
    Public Const NIMC_ENCODER26 As Integer = 203
    Public Const NIMC_ENCODER27 As Integer = 204
    Public Const NIMC_ENCODER28 As Integer = 205
    Public Const NIMC_ENCODER29 As Integer = 206
    Public Const NIMC_ENCODER30 As Integer = 207
    'NIMC_SECONDARY_ENCODER_CTRL
    Public Const NIMC_SECONDARY_ENCODER1 As Integer = 113
    ''' <summary>
    ''' Secondary encoders 1 to 15 are &amp;H70 + n, e.g. NIMC_SECONDARY_ENCODER1 is 113.
    ''' </summary>
    Public Const NIMC_SECONDARY_ENCODER2 As Integer = 114
    Public Const NIMC_SECONDARY_ENCODER3 As Integer = 115
    Public Const NIMC_SECONDARY_ENCODER4 As Integer = 116
    Public Const NIMC_SECONDARY_ENCODER5 As Integer = 117
    Public Const NIMC_SECONDARY_ENCODER6 As Integer = 118
    Public Const NIMC_SECONDARY_ENCODER7 As Integer = 119
    Public Const NIMC_SECONDARY_ENCODER8 As Integer = 120
    Public Const NIMC_SECONDARY_ENCODER9 As Integer = 121
    Public Const NIMC_SECONDARY_ENCODER10 As Integer = 122
    Public Const NIMC_SECONDARY_ENCODER11 As Integer = 123
    Public Const NIMC_SECONDARY_ENCODER12 As Integer = 124
    Public Const NIMC_SECONDARY_ENCODER13 As Integer = 125
    Public Const NIMC_SECONDARY_ENCODER14 As Integer = 126
    Public Const NIMC_SECONDARY_ENCODER15 As Integer = 127
    'NIMC_DAC_CTRL types
    Public Const NIMC_DAC1 As Integer = 49
    ''' <summary>
    ''' DACs 1 to 15 are &amp;H30 + n, and DACs 16 to 30 are &amp;HD0 + (n − 15), e.g. NIMC_DAC16 is
    ''' 209.
    ''' </summary>
    Public Const NIMC_DAC2 As Integer = 50
    Public Const NIMC_DAC3 As Integer = 51
    Public Const NIMC_DAC4 As Integer = 52
    Public Const NIMC_DAC5 As Integer = 53
    Public Const NIMC_DAC6 As Integer = 54
    Public Const NIMC_DAC7 As Integer = 55
    Public Const NIMC_DAC8 As Integer = 56
    Public Const NIMC_DAC9 As Integer = 57
    Public Const NIMC_DAC10 As Integer = 58
    Public Const NIMC_DAC11 As Integer = 59
    Public Const NIMC_DAC12 As Integer = 60
    Public Const NIMC_DAC13 As Integer = 61
    Public Const NIMC_DAC14 As Integer = 62
    Public Const NIMC_DAC15 As Integer = 63
    Public Const NIMC_DAC16 As Integer = 209
    Public Const NIMC_DAC17 As Integer = 210
    Public Const NIMC_DAC18 As Integer = 211
    Public Const NIMC_DAC19 As Integer = 212
    Public Const NIMC_DAC20 As Integer = 213
    Public Const NIMC_DAC21 As Integer = 214
    Public Const NIMC_DAC22 As Integer = 215
    Public Const NIMC_DAC23 As Integer = 216
    Public Const NIMC_DAC24 As Integer = 217
    Public Const NIMC_DAC25 As Integer = 218
    Public Const NIMC_DAC26 As Integer = 219
    Public Const NIMC_DAC27 As Integer = 220
    Public Const NIMC_DAC28 As Integer = 221
    Public Const NIMC_DAC29 As Integer = 222
    Public Const NIMC_DAC30 As Integer = 223
    'NIMC_SECONDARY_DAC_CTRL types
    Public Const NIMC_SECONDARY_DAC1 As Integer = 145
    Public Const NIMC_SECONDARY_DAC2 As Integer = 146
    Public Const NIMC_SECONDARY_DAC3 As Integer = 147
    Public Const NIMC_SECONDARY_DAC4 As Integer = 148
    Public Const NIMC_SECONDARY_DAC5 As Integer = 149
    Public Const NIMC_SECONDARY_DAC6 As Integer = 150
    Public Const NIMC_SECONDARY_DAC7 As Integer = 151
    Public Const NIMC_SECONDARY_DAC8 As Integer = 152
    Public Const NIMC_SECONDARY_DAC9 As Integer = 153
    Public Const NIMC_SECONDARY_DAC10 As Integer = 154
    Public Const NIMC_SECONDARY_DAC11 As Integer = 155
    Public Const NIMC_SECONDARY_DAC12 As Integer = 156
    Public Const NIMC_SECONDARY_DAC13 As Integer = 157
    Public Const NIMC_SECONDARY_DAC14 As Integer = 158
    Public Const NIMC_SECONDARY_DAC15 As Integer = 159
    'NIMC_STEP_OUTPUT_CTRL types
    Public Const NIMC_STEP_OUTPUT1 As Integer = 65
    ''' <summary>
    ''' Step outputs 1 to 15 are &amp;H40 + n, and 16 to 30 are &amp;HE0 + (n − 15), e.g.
    ''' NIMC_STEP_OUTPUT16 is 225.
    ''' </summary>
    Public Const NIMC_STEP_OUTPUT2 As Integer = 66
    Public Const NIMC_STEP_OUTPUT3 As Integer = 67
    Public Const NIMC_STEP_OUTPUT4 As Integer = 68
    Public Const NIMC_STEP_OUTPUT5 As Integer = 69
    Public Const NIMC_STEP_OUTPUT6 As Integer = 70
    Public Const NIMC_STEP_OUTPUT7 As Integer = 71
    Public Const NIMC_STEP_OUTPUT8 As Integer = 72
    Public Const NIMC_STEP_OUTPUT9 As Integer = 73
    Public Const NIMC_STEP_OUTPUT10 As Integer = 74
    Public Const NIMC_STEP_OUTPUT11 As Integer = 75
    Public Const NIMC_STEP_OUTPUT12 As Integer = 76
    Public Const NIMC_STEP_OUTPUT13 As Integer = 77
    Public Const NIMC_STEP_OUTPUT14 As Integer = 78
    Public Const NIMC_STEP_OUTPUT15 As Integer = 79
    Public Const NIMC_STEP_OUTPUT16 As Integer = 225
    Public Const NIMC_STEP_OUTPUT17 As Integer = 226
    Public Const NIMC_STEP_OUTPUT18 As Integer = 227
    Public Const NIMC_STEP_OUTPUT19 As Integer = 228
    Public Const NIMC_STEP_OUTPUT20 As Integer = 229
    Public Const NIMC_STEP_OUTPUT21 As Integer = 230
    Public Const NIMC_STEP_OUTPUT22 As Integer = 231
    Public Const NIMC_STEP_OUTPUT23 As Integer = 232
    Public Const NIMC_STEP_OUTPUT24 As Integer = 233
    Public Const NIMC_STEP_OUTPUT25 As Integer = 234
    Public Const NIMC_STEP_OUTPUT26 As Integer = 235
    Public Const NIMC_STEP_OUTPUT27 As Integer = 236
    Public Const NIMC_STEP_OUTPUT28 As Integer = 237
    Public Const NIMC_STEP_OUTPUT29 As Integer = 238
    Public Const NIMC_STEP_OUTPUT30 As Integer = 239
    'NIMC_ADC_CTRL types
    Public Const NIMC_ADC1 As Integer = 81
    ''' <summary>
    ''' ADCs 1 to 15 are &amp;H50 + n, and 16 to 30 are &amp;HF0 + (n − 15), which tops out at
    ''' NIMC_ADC30 = 255, the largest resource number here.
    ''' </summary>
    Public Const NIMC_ADC2 As Integer = 82
    Public Const NIMC_ADC3 As Integer = 83
    Public Const NIMC_ADC4 As Integer = 84
    Public Const NIMC_ADC5 As Integer = 85
    Public Const NIMC_ADC6 As Integer = 86
    Public Const NIMC_ADC7 As Integer = 87
    Public Const NIMC_ADC8 As Integer = 88
    Public Const NIMC_ADC9 As Integer = 89
    Public Const NIMC_ADC10 As Integer = 90
    Public Const NIMC_ADC11 As Integer = 91
    Public Const NIMC_ADC12 As Integer = 92
    Public Const NIMC_ADC13 As Integer = 93
    Public Const NIMC_ADC14 As Integer = 94
    Public Const NIMC_ADC15 As Integer = 95
    Public Const NIMC_ADC16 As Integer = 241
    Public Const NIMC_ADC17 As Integer = 242
    Public Const NIMC_ADC18 As Integer = 243
    Public Const NIMC_ADC19 As Integer = 244
    Public Const NIMC_ADC20 As Integer = 245
    Public Const NIMC_ADC21 As Integer = 246
    Public Const NIMC_ADC22 As Integer = 247
    Public Const NIMC_ADC23 As Integer = 248
    Public Const NIMC_ADC24 As Integer = 249
    Public Const NIMC_ADC25 As Integer = 250
    Public Const NIMC_ADC26 As Integer = 251
    Public Const NIMC_ADC27 As Integer = 252
    Public Const NIMC_ADC28 As Integer = 253
    Public Const NIMC_ADC29 As Integer = 254
    Public Const NIMC_ADC30 As Integer = 255
    'NIMC_SECONDARY_ADC_CTRL types
    Public Const NIMC_SECONDARY_ADC1 As Integer = 129
    Public Const NIMC_SECONDARY_ADC2 As Integer = 130
    Public Const NIMC_SECONDARY_ADC3 As Integer = 131
    Public Const NIMC_SECONDARY_ADC4 As Integer = 132
    Public Const NIMC_SECONDARY_ADC5 As Integer = 133
    Public Const NIMC_SECONDARY_ADC6 As Integer = 134
    Public Const NIMC_SECONDARY_ADC7 As Integer = 135
    Public Const NIMC_SECONDARY_ADC8 As Integer = 136
    Public Const NIMC_SECONDARY_ADC9 As Integer = 137
    Public Const NIMC_SECONDARY_ADC10 As Integer = 138
    Public Const NIMC_SECONDARY_ADC11 As Integer = 139
    Public Const NIMC_SECONDARY_ADC12 As Integer = 140
    Public Const NIMC_SECONDARY_ADC13 As Integer = 141
    Public Const NIMC_SECONDARY_ADC14 As Integer = 142
    Public Const NIMC_SECONDARY_ADC15 As Integer = 143
    'NIMC_IO_PORT_CTRL types
    Public Const NIMC_IO_PORT1 As Integer = 1
    ''' <summary>
    ''' Ports 1 to 15 take their own number, so the value alone does not distinguish a port from an
    ''' axis.
    ''' </summary>
    Public Const NIMC_IO_PORT2 As Integer = 2
    Public Const NIMC_IO_PORT3 As Integer = 3
    Public Const NIMC_IO_PORT4 As Integer = 4
    Public Const NIMC_IO_PORT5 As Integer = 5
    Public Const NIMC_IO_PORT6 As Integer = 6
    Public Const NIMC_IO_PORT7 As Integer = 7
    Public Const NIMC_IO_PORT8 As Integer = 8
    Public Const NIMC_IO_PORT9 As Integer = 9
    Public Const NIMC_IO_PORT10 As Integer = 10
    Public Const NIMC_IO_PORT11 As Integer = 11
    Public Const NIMC_IO_PORT12 As Integer = 12
    Public Const NIMC_IO_PORT13 As Integer = 13
    Public Const NIMC_IO_PORT14 As Integer = 14
    Public Const NIMC_IO_PORT15 As Integer = 15
    ''' <summary>
    ''' NIMC_RTSI_PORT equals NIMC_IO_PORT9 (9), and NIMC_HSC_PORT equals NIMC_IO_PORT10 (10).
    ''' </summary>
    Public Const NIMC_RTSI_PORT As Integer = 9
    Public Const NIMC_HSC_PORT As Integer = 10
    ''' <summary>
    ''' Ports 16 to 30 are 17 to 31, the same numbers as NIMC_VECTOR_SPACE1 to NIMC_VECTOR_SPACE15.
    ''' Only the argument that receives a number decides which resource it names.
    ''' </summary>
    Public Const NIMC_IO_PORT16 As Integer = 17
    Public Const NIMC_IO_PORT17 As Integer = 18
    Public Const NIMC_IO_PORT18 As Integer = 19
    Public Const NIMC_IO_PORT19 As Integer = 20
    Public Const NIMC_IO_PORT20 As Integer = 21
    Public Const NIMC_IO_PORT21 As Integer = 22
    Public Const NIMC_IO_PORT22 As Integer = 23
    Public Const NIMC_IO_PORT23 As Integer = 24
    Public Const NIMC_IO_PORT24 As Integer = 25
    Public Const NIMC_IO_PORT25 As Integer = 26
    Public Const NIMC_IO_PORT26 As Integer = 27
    Public Const NIMC_IO_PORT27 As Integer = 28
    Public Const NIMC_IO_PORT28 As Integer = 29
    Public Const NIMC_IO_PORT29 As Integer = 30
    Public Const NIMC_IO_PORT30 As Integer = 31
    '   Port Types for flex_read_port\flex_set_port
    Public Const NIMC_DIGITAL_INPUT_PORT As Short = 0

    ''' <summary>
    ''' NIMC_noError is a Short, and comparing it with an Integer status widens it without
    ''' conversion.
    ''' </summary>
    Public Const NIMC_noError As Short = 0
    ''' <summary>
    ''' Error codes descend from −70001, and each name tells the code's meaning, e.g. −70023 is
    ''' NIMC_parameterValueError. Reading them back needs the Integer errorCode of
    ''' flex_read_error_msg_rtn, because none of these values fits in a Short.
    ''' </summary>
    Public Const NIMC_readyToReceiveTimeoutError As Integer = -70001
    Public Const NIMC_currentPacketError As Integer = -70002
    Public Const NIMC_noReturnDataBufferError As Integer = -70003
    Public Const NIMC_halfReturnDataBufferError As Integer = -70004
    Public Const NIMC_boardFailureError As Integer = -70005
    Public Const NIMC_badResourceIDOrAxisError As Integer = -70006
    Public Const NIMC_CIPBitError As Integer = -70007
    Public Const NIMC_previousPacketError As Integer = -70008
    Public Const NIMC_packetErrBitNotClearedError As Integer = -70009
    Public Const NIMC_badCommandError As Integer = -70010
    Public Const NIMC_badReturnDataBufferPacketError As Integer = -70011
    Public Const NIMC_badBoardIDError As Integer = -70012
    Public Const NIMC_packetLengthError As Integer = -70013
    Public Const NIMC_closedLoopOnlyError As Integer = -70014
    Public Const NIMC_returnDataBufferFlushError As Integer = -70015
    Public Const NIMC_servoOnlyError As Integer = -70016
    Public Const NIMC_stepperOnlyError As Integer = -70017
    Public Const NIMC_closedLoopStepperOnlyError As Integer = -70018
    Public Const NIMC_noBoardConfigInfoError As Integer = -70019
    Public Const NIMC_countsNotConfiguredError As Integer = -70020
    Public Const NIMC_systemResetError As Integer = -70021
    Public Const NIMC_functionSupportError As Integer = -70022
    Public Const NIMC_parameterValueError As Integer = -70023
    Public Const NIMC_motionOnlyError As Integer = -70024
    Public Const NIMC_returnDataBufferNotEmptyError As Integer = -70025
    Public Const NIMC_modalErrorsReadError As Integer = -70026
    Public Const NIMC_processTimeoutError As Integer = -70027
    Public Const NIMC_insufficientSizeError As Integer = -70028
    Public Const NIMC_reserved4Error As Integer = -70029
    Public Const NIMC_reserved5Error As Integer = -70030
    Public Const NIMC_reserved6Error As Integer = -70031
    Public Const NIMC_reserved7Error As Integer = -70032
    Public Const NIMC_badPointerError As Integer = -70033
    Public Const NIMC_wrongReturnDataError As Integer = -70034
    Public Const NIMC_watchdogTimeoutError As Integer = -70035
    Public Const NIMC_invalidRatioError As Integer = -70036
    Public Const NIMC_irrelevantAttributeError As Integer = -70037
    Public Const NIMC_internalSoftwareError As Integer = -70038
    Public Const NIMC_1394WatchdogEnableError As Integer = -70039
    Public Const NIMC_reservedOnBoardProgramError As Integer = -70040
    Public Const NIMC_boardIDInUseError As Integer = -70041
    Public Const NIMC_RemoteConnectionFailureError As Integer = -70042
    Public Const NIMC_calibrationOutOfRangeError As Integer = -70043
    Public Const NIMC_calibrationStepError As Integer = -70044
    Public Const NIMC_axesNotKilledError As Integer = -70045
    Public Const NIMC_invalidCalibrationDataError As Integer = -70046
    Public Const NIMC_modeNotSupportedError As Integer = -70047
    Public Const NIMC_invalidBreakpointWindowError As Integer = -70048
    Public Const NIMC_downloadChecksumError As Integer = -70049
    Public Const NIMC_reserved50Error As Integer = -70050
    Public Const NIMC_firmwareDownloadError As Integer = -70051
    Public Const NIMC_FPGAProgramError As Integer = -70052
    Public Const NIMC_DSPInitializationError As Integer = -70053
    Public Const NIMC_corrupt68331FirmwareError As Integer = -70054
    Public Const NIMC_corruptDSPFirmwareError As Integer = -70055
    Public Const NIMC_corruptFPGAFirmwareError As Integer = -70056
    Public Const NIMC_interruptConfigurationError As Integer = -70057
    Public Const NIMC_IOInitializationError As Integer = -70058
    Public Const NIMC_flashromCopyError As Integer = -70059
    Public Const NIMC_corruptObjectSectorError As Integer = -70060
    Public Const NIMC_bufferInUseError As Integer = -70061
    Public Const NIMC_oldDataStopError As Integer = -70062
    Public Const NIMC_bufferConfigurationError As Integer = -70063
    Public Const NIMC_illegalBufferOperation As Integer = -70064
    Public Const NIMC_illegalContouringError As Integer = -70065
    Public Const NIMC_virtualBoardError As Integer = -70066
    Public Const NIMC_maxBreakpointFrequencyError As Integer = -70067
    Public Const NIMC_maxHSCaptureFrequencyError As Integer = -70068
    Public Const NIMC_invalidHallSensorStateError As Integer = -70069
    Public Const NIMC_commutationModeError As Integer = -70070
    Public Const NIMC_DIOReservedForHallSensors As Integer = -70071
    Public Const NIMC_boardInPowerUpResetStateError As Integer = -70072
    Public Const NIMC_boardInShutDownStateError As Integer = -70073
    Public Const NIMC_shutDownFailedError As Integer = -70074
    Public Const NIMC_hostFIFOBufferFullError As Integer = -70075
    Public Const NIMC_noHostDataError As Integer = -70076
    Public Const NIMC_corruptHostDataError As Integer = -70077
    Public Const NIMC_invalidFunctionDataError As Integer = -70078
    Public Const NIMC_autoStartFailedError As Integer = -70079
    Public Const NIMC_returnDataBufferFullError As Integer = -70080
    Public Const NIMC_reserved81Error As Integer = -70081
    Public Const NIMC_reserved82Error As Integer = -70082
    Public Const NIMC_DSPXmitBufferFullError As Integer = -70083
    Public Const NIMC_DSPInvalidCommandError As Integer = -70084
    Public Const NIMC_DSPInvalidDeviceError As Integer = -70085
    Public Const NIMC_invalidFeedbackResetPositionError As Integer = -70086
    Public Const NIMC_blendNotCompleteError As Integer = -70087
    Public Const NIMC_invalidFeedbackDeviceError As Integer = -70088
    Public Const NIMC_axisFindingReferenceError As Integer = -70089
    Public Const NIMC_onboardProgramSupportError As Integer = -70090
    Public Const NIMC_availableForUse91 As Integer = -70091
    Public Const NIMC_DSPXmitDataError As Integer = -70092
    Public Const NIMC_DSPCommunicationsError As Integer = -70093
    Public Const NIMC_DSPMessageBufferEmptyError As Integer = -70094
    Public Const NIMC_DSPCommunicationsTimeoutError As Integer = -70095
    Public Const NIMC_passwordError As Integer = -70096
    Public Const NIMC_mustOnMustOffConflictError As Integer = -70097
    Public Const NIMC_reserved98Error As Integer = -70098
    Public Const NIMC_reserved99Error As Integer = -70099
    Public Const NIMC_IOEventCounterError As Integer = -70100
    Public Const NIMC_reserved101Error As Integer = -70101
    Public Const NIMC_wrongIODirectionError As Integer = -70102
    Public Const NIMC_wrongIOConfigurationError As Integer = -70103
    Public Const NIMC_outOfEventsError As Integer = -70104
    Public Const NIMC_IOReservedError As Integer = -70105
    Public Const NIMC_outputDeviceNotAssignedError As Integer = -70106
    Public Const NIMC_splineUnderflowError As Integer = -70107
    Public Const NIMC_PIDUpdateRateError As Integer = -70108
    Public Const NIMC_feedbackDeviceNotAssignedError As Integer = -70109
    Public Const NIMC_reserved110Error As Integer = -70110
    Public Const NIMC_axisConfigurationSwitchError As Integer = -70111
    Public Const NIMC_axisConfigurationClLoopError As Integer = -70112
    Public Const NIMC_noMoreRAMError As Integer = -70113
    Public Const NIMC_reserved114Error As Integer = -70114
    Public Const NIMC_jumpToInvalidLabelError As Integer = -70115
    Public Const NIMC_invalidConditionCodeError As Integer = -70116
    Public Const NIMC_homeLimitNotEnabledError As Integer = -70117
    Public Const NIMC_findHomeError As Integer = -70118
    Public Const NIMC_limitSwitchActiveError As Integer = -70119
    Public Const NIMC_softwareUpdateRequiredError As Integer = -70120
    Public Const NIMC_positionRangeError As Integer = -70121
    Public Const NIMC_encoderDisabledError As Integer = -70122
    Public Const NIMC_moduloBreakpointError As Integer = -70123
    Public Const NIMC_findIndexError As Integer = -70124
    Public Const NIMC_wrongModeError As Integer = -70125
    Public Const NIMC_axisConfigurationError As Integer = -70126
    Public Const NIMC_pointsTableFullError As Integer = -70127
    Public Const NIMC_available128Error As Integer = -70128
    Public Const NIMC_axisDisabledError As Integer = -70129
    Public Const NIMC_memoryRangeError As Integer = -70130
    Public Const NIMC_inPositionUpdateError As Integer = -70131
    Public Const NIMC_targetPositionUpdateError As Integer = -70132
    Public Const NIMC_pointRequestMissingError As Integer = -70133
    Public Const NIMC_internalSamplesMissingError As Integer = -70134
    Public Const NIMC_reserved135Error As Integer = -70135
    Public Const NIMC_eventTimeoutError As Integer = -70136
    Public Const NIMC_objectReferenceError As Integer = -70137
    Public Const NIMC_outOfMemoryError As Integer = -70138
    Public Const NIMC_registryFullError As Integer = -70139
    Public Const NIMC_noMoreProgramPlayerError As Integer = -70140
    Public Const NIMC_programOverruleError As Integer = -70141
    Public Const NIMC_followingErrorOverruleError As Integer = -70142
    Public Const NIMC_reserved143Error As Integer = -70143
    Public Const NIMC_illegalVariableError As Integer = -70144
    Public Const NIMC_illegalVectorSpaceError As Integer = -70145
    Public Const NIMC_noMoreSamplesError As Integer = -70146
    Public Const NIMC_slaveAxisKilledError As Integer = -70147
    Public Const NIMC_ADCDisabledError As Integer = -70148
    Public Const NIMC_operationModeError As Integer = -70149
    Public Const NIMC_followingErrorOnFindHomeError As Integer = -70150
    Public Const NIMC_invalidVelocityError As Integer = -70151
    Public Const NIMC_invalidAccelerationError As Integer = -70152
    Public Const NIMC_samplesBufferFullError As Integer = -70153
    Public Const NIMC_illegalVectorError As Integer = -70154
    Public Const NIMC_QSPIFailedError As Integer = -70155
    Public Const NIMC_reserved156Error As Integer = -70156
    Public Const NIMC_pointsBufferFullError As Integer = -70157
    Public Const NIMC_axisInitializationError As Integer = -70158
    Public Const NIMC_encoderInitializationError As Integer = -70159
    Public Const NIMC_stepChannelInitializationError As Integer = -70160
    Public Const NIMC_blendFactorConflictError As Integer = -70161
    Public Const NIMC_torqueOffsetError As Integer = -70162
    Public Const NIMC_invalidLimitRangeError As Integer = -70163
    Public Const NIMC_ADCConfigurationError As Integer = -70164
    Public Const NIMC_findReferenceError As Integer = -70165
    Public Const NIMC_followingErrorOnFindReference As Integer = -70166
    Public Const NIMC_initializationInProgress As Integer = -70167
    Public Const NIMC_invalidMotionIDError As Integer = -70168
    Public Const NIMC_invalidPointerError As Integer = -70169
    Public Const NIMC_interfaceNotSupportedError As Integer = -70170
    Public Const NIMC_breakpointBufferFullError As Integer = -70171
    Public Const NIMC_hsCaptureBufferFullError As Integer = -70172
    Public Const NIMC_internalBreakpointMissingError As Integer = -70173
    Public Const NIMC_internalHSCaptureMissingError As Integer = -70174
    Public Const NIMC_arcPointsBufferFullError As Integer = -70175
    Public Const NIMC_timeGuaranteeError As Integer = -70176
    Public Const NIMC_invalidTimeSliceError As Integer = -70177
    Public Const NIMC_onlyInAProgramError As Integer = -70178
    Public Const NIMC_invalidMasterAxisError As Integer = -70179
    Public Const NIMC_invalidMasterEnabledError As Integer = -70180
    Public Const NIMC_remoteBoardMismatchError As Integer = -70181
    Public Const NIMC_deviceNotActivatedError As Integer = -70182
    Public Const NIMC_dataTransmissionError As Integer = -70183
    Public Const NIMC_deviceTypeNotSupported As Integer = -70184
    Public Const NIMC_serializationFailedError As Integer = -70185
    Public Const NIMC_homeSwitchActiveError As Integer = -70186
    Public Const NIMC_incorrectBufferSizeError As Integer = -70187
    Public Const NIMC_invalidBufferHandleSpecifiedError As Integer = -70188
    Public Const NIMC_blendNotAllowedInThisModeError As Integer = -70189
    Public Const NIMC_invalidLoopRateError As Integer = -70190
    Public Const NIMC_axisCommunicationWatchdogError As Integer = -70191
    Public Const NIMC_communicationInterfaceNotFoundError As Integer = -70192
    Public Const NIMC_axisAlreadyAddedError As Integer = -70194
    Public Const NIMC_invalidAxisScaleError As Integer = -70195
    Public Const NIMC_axisNotPresentError As Integer = -70196
    Public Const NIMC_startBlockedDueToFollowingError As Integer = -70197
    Public Const NIMC_configurationFileNotFoundError As Integer = -70198
    Public Const NIMC_gearingMasterNotActiveError As Integer = -70199
    Public Const NIMC_controllerNotInPowerUpResetStateError As Integer = -70200
    Public Const NIMC_vectorSpaceCannotBeConfiguredError As Integer = -70201
    Public Const NIMC_failedToAddDeviceError As Integer = -70202
    Public Const NIMC_noMoreBufferError As Integer = -70203
    Public Const NIMC_IOResourceNotConfiguredError As Integer = -70204
    Public Const NIMC_invalidSerialNumberError As Integer = -70205
    Public Const NIMC_invalidLicensingInformationError As Integer = -70206
    Public Const NIMC_inhibitInputActiveError As Integer = -70207
    Public Const NIMC_IOResourceConfigurationError As Integer = -70208

    ''' <summary>
    ''' NIMC_badDeviceOrAxisError shares −70006 with NIMC_badResourceIDOrAxisError. In a Select Case
    ''' that lists both, only the first Case ever runs for that status.
    ''' </summary>
    Public Const NIMC_badDeviceOrAxisError As Integer = -70006

End Module
