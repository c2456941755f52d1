' Declares the constants and native entry points used to drive a multi-axis motion board through
' pcMotion32.dll. The constants are plain numbers and bit masks: position, stop and home mode
' codes, one limit-switch bit per axis direction, axis status bits and axis counts. Every Declare
' returns a Short, and most take a boardID first and an axis second. Inputs go by value, and
' anything the DLL hands back arrives through ByRef parameters. With Option Strict Off, callers
' can pass Integer expressions into the many Short parameters, and the narrowing is checked at run
' time instead of compile time.
Option Strict Off
Option Explicit On
Module mod_NIValueMotion32
	
	Public Const NI_PCI_ID As Byte = &H1
	
	'**************************************************************************
	'**
	'**		Motor Command Values used for calls to set_pos_mode().
	'**
	'**************************************************************************
	Public Const NI_ABSOLUTE_MODE As Short = &H0s
	''' <summary>
	''' As a Short literal, &amp;HFFs is 255, not -1, so it differs from NI_ABSOLUTE_MODE (0) in
	''' every low bit.
	''' </summary>
	Public Const NI_RELATIVE_MODE As Short = &HFFs
	''' <summary>
	''' Unlike the other two modes this one is typed Integer, and with no type suffix &amp;HFF00 is
	''' the value 65280.
	''' </summary>
	Public Const NI_RPM_MODE As Integer = &HFF00
	
	'*** Stop modes
	Public Const NI_STOP_DECE As Short = &H1s
	''' <summary>
	''' The stop modes take the values 1 to 3, which are also the values of the three home modes
	''' below. A stop mode and the home mode with the same suffix are therefore the same number and
	''' can't be told apart by value.
	''' </summary>
	Public Const NI_STOP_HALT As Short = &H2s
	Public Const NI_STOP_KILL As Short = &H3s
	
	'*** Home modes
	Public Const NI_HOME_DECE As Short = &H1s
	Public Const NI_HOME_HALT As Short = &H2s
	Public Const NI_HOME_KILL As Short = &H3s
	
	'**************************************************************************
	'**
	'**		Limit Switch Values
	'**
	'**************************************************************************
	Public Const NI_1_LIMIT_FWD As Byte = &H80
	''' <summary>
	''' Each limit constant is a single bit. Axis 1 takes the two highest bits and axis 4 the two
	''' lowest, and within each pair the forward bit is the higher one. The masks combine with Or:
	''' forward and reverse on axis 2 give &amp;H20 Or &amp;H10 = &amp;H30.
	''' </summary>
	Public Const NI_1_LIMIT_REV As Byte = &H40
	Public Const NI_2_LIMIT_FWD As Byte = &H20
	Public Const NI_2_LIMIT_REV As Byte = &H10
	Public Const NI_3_LIMIT_FWD As Byte = &H8
	Public Const NI_3_LIMIT_REV As Byte = &H4
	Public Const NI_4_LIMIT_FWD As Byte = &H2
	Public Const NI_4_LIMIT_REV As Byte = &H1
	''' <summary>
	''' This is the Or of all eight single-bit limit masks above, so it selects every axis and
	''' direction at once.
	''' </summary>
	Public Const NI_ALL_LIMITS As Byte = &HFF
	
	'****************************************************************************
	'**
	'** Definitions of Axis Status bits
	'**
	'****************************************************************************
	Public Const AXIS_STAT_PROFILE As Short = &H400s    'bit 10
	''' <summary>
	''' These are single-bit masks for testing a status word with And, such as the stat that
	''' read_axis_stat fills. For example, a stat of &amp;H84 gives a nonzero result for
	''' AXIS_STAT_RUN (&amp;H80) and AXIS_STAT_MOTOR (&amp;H4), and zero for AXIS_STAT_HOME
	''' (&amp;H2).
	''' </summary>
	Public Const AXIS_STAT_RUN As Short = &H80s    'bit 7
	Public Const AXIS_STAT_MOTOR As Short = &H4s    'bit 2
	Public Const AXIS_STAT_HOME As Short = &H2s    'bit 1
	Public Const AXIS_STAT_LIMIT As Short = &H1s    'bit 0
	
	'**************************************************************************
	'**
	'**		Define the Axes for multi-axes functions
	'**
	'**************************************************************************
	
	Public Const NI_TWO_AXIS As Short = 2
	''' <summary>
	''' The axis counts are the literal numbers 2, 3, 4 and 6, and there is no constant for five
	''' axes.
	''' </summary>
	Public Const NI_THREE_AXIS As Short = 3
	Public Const NI_FOUR_AXIS As Short = 4
	Public Const NI_SIX_AXIS As Short = 6
	
	'**************************************************************************
	'**
	'**		Motion Control Function Declarations
	'**
	'**************************************************************************
	
	Declare Function find_home Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal direction As Short) As Short
	Declare Function find_index_rdb Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal direction As Short, ByVal offset As Short) As Short
	''' <summary>
	''' This takes the same inputs as find_index_rdb, plus a ByRef found that the DLL writes into
	''' the caller's Short variable.
	''' </summary>
	Declare Function find_index Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal direction As Short, ByVal offset As Short, ByRef found As Short) As Short
	Declare Function set_pos_mode Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal posmode As Short) As Short
	Declare Function load_fol_err Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal errorcount As Integer) As Short
	Declare Function load_target_pos Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal Position As Integer) As Short
	Declare Function load_rot_counts Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal countdata As Integer) As Short
	''' <summary>
	''' The velocity, acceleration, target and count loaders take a 32-bit Integer, while gains,
	''' periods and limits further down take a 16-bit Short. Values must fit the declared width of
	''' the call they go to.
	''' </summary>
	Declare Function load_vel Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal vel As Integer) As Short
	Declare Function load_accel Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal acceleration As Integer) As Short
	''' <summary>
	''' The RPM and rpsps loaders pass a 64-bit Double by value, unlike the integer loaders around
	''' them.
	''' </summary>
	Declare Function load_rpm Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal RPM As Double) As Short
	Declare Function load_rpsps Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal rpsps As Double) As Short
	Declare Function reset_pos Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function set_rs_pulse Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal pulse As Short) As Short
	Declare Function load_pos_ref Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal offset As Integer) As Short
	Declare Function load_pos_scale Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal scalefactor As Integer) As Short
	Declare Function set_scale_seq Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal sequence As Short) As Short
	''' <summary>
	''' Each _rdb declaration here pairs with a call of the same base name that adds a ByRef output.
	''' The pairs are read_pos, read_axis_stat, read_vel, read_encoder, read_lim_stat, read_io_port,
	''' read_gpio and find_index. The _rdb form returns only the Short function result and has no
	''' parameter for the value itself.
	''' </summary>
	Declare Function read_pos_rdb Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function read_pos Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef Position As Integer) As Short
	''' <summary>
	''' Target and Deadband go in by value, and the answer comes back in the caller's Integer
	''' Result, not in the function result.
	''' </summary>
	Declare Function in_pos Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal Target As Integer, ByVal Deadband As Integer, ByRef Result As Integer) As Short
	Declare Function read_rpm Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef RPM As Double) As Short
	Declare Function read_axis_stat_rdb Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function read_axis_stat Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef stat As Short) As Short
	Declare Function acquire_samples Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal numsamples As Short) As Short
	Declare Function store_elc Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal elc As Short) As Short
	Declare Function set_direction Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal direction As Short) As Short
	Declare Function master_slave_cfg Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal config As Short) As Short
	Declare Function system_reset Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal password As Short) As Short
	Declare Function read_vel_rdb Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	''' <summary>
	''' read_vel returns its velocity through a 16-bit Short, whereas read_steps_vel below uses a
	''' 32-bit Integer. The caller's variable should match each declaration.
	''' </summary>
	Declare Function read_vel Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef vel As Short) As Short
	Declare Function store_steps_rev Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal spr As Short) As Short
	Declare Function load_steps_lines Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal stepslines As Integer) As Short
	Declare Function set_loop_mode Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal mode As Short) As Short
	Declare Function set_base_vel Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal basevel As Short) As Short
	Declare Function load_accel_fact Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal accfactor As Short) As Short
	Declare Function set_step_mode_pol Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal mpdata As Short) As Short
	Declare Function load_vel_change Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal adjvel As Short) As Short
	Declare Function read_steps_vel Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef vel As Integer) As Short
	Declare Function read_encoder_rdb Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function read_encoder Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef encoder As Integer) As Short
	Declare Function load_deriv_per Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal period As Short) As Short
	Declare Function load_prop_gain Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal gain As Short) As Short
	Declare Function load_deriv_gain Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal gain As Short) As Short
	Declare Function load_intg_gain Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal gain As Short) As Short
	Declare Function load_intg_lim Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal limit As Short) As Short
	Declare Function multi_start Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal startdata As Short) As Short
	Declare Function start_motion Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function set_stop_mode Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal mode As Short) As Short
	Declare Function stop_motion Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function kill_motion Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	Declare Function enable_limits Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal enabledata As Short) As Short
	Declare Function read_lim_stat_rdb Lib "pcMotion32.dll" (ByVal boardID As Short) As Short
	Declare Function read_lim_stat Lib "pcMotion32.dll" (ByVal boardID As Short, ByRef switchstat As Short) As Short
	Declare Function set_lim_pol Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal pol As Short) As Short
	Declare Function load_pos_brk Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal breakpos As Integer) As Short
	Declare Function enable_brk Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal func As Short) As Short
	Declare Function enable_pos_trig Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal trigbit As Short) As Short
	Declare Function load_break_mod Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal breakmod As Integer) As Short
	Declare Function load_time_brk Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal brktime As Integer) As Short
	Declare Function begin_prestore Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal trigselect As Short) As Short
	Declare Function trig_buff_delim Lib "pcMotion32.dll" (ByVal boardID As Short) As Short
	Declare Function end_prestore Lib "pcMotion32.dll" (ByVal boardID As Short) As Short
	Declare Function enable_io_trig Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal trigdata As Short) As Short
	Declare Function trigger_io Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal portnum As Short) As Short
	Declare Function set_io_pol Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal pddata As Short) As Short
	Declare Function set_io_output Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal podata As Short) As Short
	Declare Function read_io_port_rdb Lib "pcMotion32.dll" (ByVal boardID As Short) As Short
	Declare Function read_io_port Lib "pcMotion32.dll" (ByVal boardID As Short, ByRef iodata As Short) As Short
	Declare Function read_adc Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal channel As Short, ByRef ADCValue As Short) As Short
	
	''' <summary>
	''' set_gpio writes a 32-bit Integer, unlike set_io_output, which takes a Short.
	''' </summary>
	Declare Function set_gpio Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal data As Integer) As Short
	Declare Function set_portc_dir Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal dir_Renamed As Short) As Short
	Declare Function read_gpio_rdb Lib "pcMotion32.dll" (ByVal boardID As Short) As Short
	Declare Function read_gpio Lib "pcMotion32.dll" (ByVal boardID As Short, ByRef iodataptr As Integer) As Short
	''' <summary>
	''' mode and wcount are passed by value. Axis, cmd and data are references, so the DLL can both
	''' read and overwrite the caller's variables in one call.
	''' </summary>
	Declare Function communicate Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal mode As Short, ByVal wcount As Short, ByRef Axis As Short, ByRef cmd As Short, ByRef data As Integer) As Short
	Declare Function get_motion_board_info Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal InfoType As Short, ByRef infoValue As Integer) As Short
	''' <summary>
	''' VBByRefStr lets the DLL write into the caller's String in place, so the String must already
	''' hold enough characters before the call. sizeOfArray is also ByRef, so the DLL can change it.
	''' </summary>
	Declare Function get_motion_board_name Lib "pcMotion32.dll" (ByVal boardID As Short, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef charArray As String, ByRef sizeOfArray As Integer) As Short
	Declare Function get_board_type Lib "pcMotion32.dll" (ByVal boardID As Short, ByRef BoardType As Short) As Short
	''' <summary>
	''' The by-value inputs Axis, cmd and data mirror the ByRef outputs of read_rdb on the next
	''' line.
	''' </summary>
	Declare Function send_command Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByVal cmd As Short, ByVal wcount As Short, ByVal cmdData As Integer) As Short
	''' <summary>
	''' Every parameter after boardID is ByRef. numpack, Axis, cmd and rdbdata all come back in the
	''' caller's variables.
	''' </summary>
	Declare Function read_rdb Lib "pcMotion32.dll" (ByVal boardID As Short, ByRef numpack As Short, ByRef Axis As Short, ByRef cmd As Short, ByRef rdbdata As Integer) As Short
	Declare Function read_csr Lib "pcMotion32.dll" (ByVal boardID As Short, ByRef csr As Short) As Short
	Declare Function flush_rdb Lib "pcMotion32.dll" (ByVal boardID As Short) As Short
	''' <summary>
	''' verifyaddr is keyed by boardaddr, not by boardID, and takes both values by value.
	''' </summary>
	Declare Function verifyaddr Lib "pcMotion32.dll" (ByVal boardaddr As Short, ByVal BoardType As Short) As Short
	''' <summary>
	''' boardaddr and BoardType are ByRef Shorts written by the DLL. sizeOfArray goes by value
	''' alongside them.
	''' </summary>
	Declare Function get_bd_config Lib "pcMotion32.dll" (ByRef boardaddr As Short, ByRef BoardType As Short, ByVal sizeOfArray As Short) As Short
	
	Declare Function set_init_stat Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short) As Short
	''' <summary>
	''' This is the read side of set_init_stat: it takes the same boardID and Axis and returns
	''' Status through a ByRef Short.
	''' </summary>
	Declare Function get_init_stat Lib "pcMotion32.dll" (ByVal boardID As Short, ByVal Axis As Short, ByRef Status As Short) As Short
End Module
