' Two form methods turn a load-case script into per-case results files and a depth-versus-load
' table for the model named by State.FEModelFile. SolveModelFEA writes header-only stress (.R###)
' and displacement (.D###) files for each load case, then reads the .D files back to build the
' .DPH table. SolveModelASY writes two ANSYS macros (_SOLVE.MAC and _RESULT.MAC), asks the user to
' run them, and builds .DPH from the .PVH curve file the result macro writes. A load case is a
' script line whose first comma-separated field is Loading, Unloading or Maximum, numbered from 1
' in file order. Both methods share form-level state (the file-name fields, LoadCaseNumber,
' ForceNode, NumberOfLoadCases, iErr and the Test and State records), and both delete the .RSLT
' marker first and rewrite it only when iErr is 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmModelling
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Writes header-only .R and .D files for each Loading, Unloading or Maximum script line, then
	''' builds the depth-versus-load file from the .D files. Nothing is done if the script file is
	''' absent. Always returns 0.
	''' </summary>
	Function SolveModelFEA(ByVal Verbose As Boolean) As Integer
		
		'*******************************************************************************
		'Subroutine corresponding to "Solve finite element model" Module
		'This routine runs the IBIS Finite Element solver for axisymmetric, perfectly
		'plastic models only.
		
		
		Dim H As Single
		Dim PS As Single
		Dim Loc As Single
		Dim Scale As Single
		Dim BCDielectric As Single
		Dim BCMagField As Single
		Dim BCPlasma As Single
		Dim BCElectField As Single
		Dim RMin As Single
		Dim RMax As Single
		Dim YMin As Single
		Dim YMax As Single
		Dim Therms As Single
		Dim TempTemp As Single
		Dim Area As Single
		Dim O_Nodes As Single
		
		Dim TestStress As Single
		Dim TestForce As Single
		Dim TestDisp As Single
		Dim TestFile As String
		Dim TestLine As String
		Dim TestForceStr As String
		
		Dim DStream As StreamReader
		Dim ScriptStream As StreamReader
		Dim oStream As StreamWriter
		
		Dim fbe As Boolean
		Dim Flag As Boolean
		Dim Flag2 As Boolean
		Dim lFlag As Boolean
		Dim i As Integer
		Dim j As Integer
		Dim K As Integer
		
		
		Dim MsgState As Boolean
		Dim SolverState As Boolean
		Dim MessageType As Integer
		
		Dim Msg As String
		
		SolveModelFEA = 0
		
		' Every companion file name is the model's directory plus its base name, differing only in
		' the extension.
		NodeFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".NOD"
		BeamFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".BEM"
		PlateFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".PLT"
		MaterialsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".MTR"
		ConstraintsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".CTR"
		FreedomsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".FRE"
		ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
		
		
		' The marker is deleted up front, so an old marker cannot outlive a run that stops early
		' or finds no script; it is rewritten near the end only when iErr is 0.
		If My.Computer.FileSystem.FileExists(ResultsFile) Then
			My.Computer.FileSystem.DeleteFile(ResultsFile)
		End If
		
		' With no script file, nothing is written or logged beyond the deletion above, and the
		' function still returns 0.
		If My.Computer.FileSystem.FileExists(Test.FEScriptFile) Then
			
			'Get the load cases by opening the FEScriptFile
			ScriptStream = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
			
			' Numbering restarts at zero for each pass so that both passes give the same case the
			' same number.
			LoadCaseNumber = 0
			' The first script line is a header and is discarded. Every later Loading, Unloading or
			' Maximum line gets its own .R and .D file.
			TestLine = ScriptStream.ReadLine()
			
			lblPleaseWait.Text = "Solver running. Please wait..."
			lblPleaseWait.Visible = True
			
			LogActivity("Solver running...", False, False, False, State.LogTextColour)
			
			Do While Not ScriptStream.EndOfStream
				
				TestLine = ScriptStream.ReadLine()
				'UPGRADE_WARNING: Couldn't resolve default property of object ReadRecord(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				State.TestForceApplication = ReadRecord(TestLine, 1, ",")
				' Only Loading, Unloading and Maximum lines are load cases, numbered as the second pass
				' and NumberOfLoadCases count them.
				If Not (State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Maximum") Then Continue Do
				
				LoadCaseNumber = LoadCaseNumber + 1
				
				' The case number is zero-padded to three digits, so case 7 gives the extension
				' .R007, and case 1000 gives .R1000.
				ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R" & VB6.Format(LoadCaseNumber, "000")
				
				' Passing False overwrites rather than appends, so results from an earlier run for
				' the same case number are replaced.
				oStream = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
				oStream.WriteLine(" ")
				oStream.WriteLine("IBIS FEA SOLVER STRESS RESULTS FILE:" & ResultsFile)
				oStream.WriteLine("Load case result: " & LoadCaseNumber & ", " & State.TestForceApplication)
				
				oStream.Close()
				
				' The displacement file takes the same number as the stress file; the second pass
				' below reopens it by this name.
				ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".D" & VB6.Format(LoadCaseNumber, "000")
				
				oStream = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
				oStream.WriteLine(" ")
				oStream.WriteLine("IBIS FEA SOLVER DISPLACEMENT RESULTS FILE:" & ResultsFile)
				oStream.WriteLine("Load case result: " & LoadCaseNumber & ", " & State.TestForceApplication)
				
				oStream.Close()
				LogActivity("Writing load case result: " & LoadCaseNumber, False, False, False, State.LogTextColour)
				
			Loop 
			
			ScriptStream.Close()
			
			' The .DPH writer stays open across the whole second pass and gets one row for each
			' case whose .D file holds a ForceNode line.
			ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".DPH"
			
			oStream = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
			oStream.WriteLine("h,P")
			
			' The script is read again from its start, and here the first line is not skipped, so
			' it is tested like any other line.
			ScriptStream = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
			LoadCaseNumber = 0
			
			Do While Not ScriptStream.EndOfStream
				
				TestForceStr = ScriptStream.ReadLine()
				
				'UPGRADE_WARNING: Couldn't resolve default property of object ReadRecord(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				State.TestForceApplication = ReadRecord(TestForceStr, 1, ",")
				If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Maximum" Then
					
					LoadCaseNumber = LoadCaseNumber + 1
					
					'UPGRADE_WARNING: Couldn't resolve default property of object ReadRecord(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					TestForce = Val(ReadRecord(TestForceStr, 3, ","))
					If Test.FEProbeType = "Pressure" Then
						TestStress = TestForce * Test.FEMaxLoad * PI * Test.FEIndenterAngle ^ 2
					Else
						TestStress = TestForce * Test.FEMaxLoad
					End If
					
					ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".D" & VB6.Format(LoadCaseNumber, "000")
					
					' A case with no .D file is skipped without any message, so the table can have
					' fewer rows than there are load cases.
					If My.Computer.FileSystem.FileExists(ResultsFile) Then
						
						DStream = My.Computer.FileSystem.OpenTextFileReader(ResultsFile)
						
						' The first line of a .D file is discarded before the node lines are
						' scanned.
						TestLine = DStream.ReadLine()
						
						Do While Not DStream.EndOfStream
							
							TestLine = DStream.ReadLine()
							' The first 8 characters hold the node number and characters 22-33
							' the Y displacement. Only the first line matching ForceNode is used,
							' then the scan stops.
							If ForceNode = Val(Mid(TestLine, 1, 8)) Then
								
								' The sign is flipped, so a field of -1.2345E-03 gives a depth of
								' 1.2345E-03.
								TestDisp = -1 * Val(Mid(TestLine, 22, 12))
								' Each value is first formatted in scientific notation with five
								' decimals and then right-aligned to 12 characters by the @
								' placeholders. For example, 0.0012345 becomes " 1.23450E-03".
								oStream.WriteLine(VB6.Format(VB6.Format(TestDisp, "0.00000E+00"), "@@@@@@@@@@@@") & "," & VB6.Format(VB6.Format(TestStress, "0.00000E+00"), "@@@@@@@@@@@@"))
								Exit Do
								
							End If
							
						Loop 
						
						DStream.Close()
						
					End If
					
				End If
				
			Loop 
			
			oStream.Close()
			
			' iErr is form-level state; only when it is zero is the .RSLT marker written and
			' completion reported.
			If iErr = 0 Then
				ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
				
				oStream = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
				oStream.WriteLine("FEA results have been written: " & Today)
				oStream.Close()
				
				DisplayMessage("Solver completed.", 0, "Modelling")
				LogActivity("Solver completed.", False, False, False, State.LogTextColour)
				
			End If
			
			lblPleaseWait.Text = "Solver Completed. "
			lblPleaseWait.Visible = False
			
		End If
		
		' The result is 0 on every path, so callers cannot tell from it whether any files were
		' written.
		SolveModelFEA = 0
		
	End Function
	
	
	''' <summary>
	''' Writes the ANSYS solve and post-processing macros, asks the user to run them in that order,
	''' then pairs each script load case with a displacement from the .PVH file to build the .DPH
	''' table. Results are read only if .R001 exists; otherwise the user is told to run both macros
	''' and solve again. It always returns 0.
	''' </summary>
	Function SolveModelASY() As Integer
		'
		'  ANSYS SOLVE
		'  Run Solver in Results mode
		'
		
		Dim Ans As Integer
		Dim Msg As String
		
		Dim Flag As Boolean
		Dim Flag2 As Boolean
		Dim iFile As Integer
		Dim iStep As Integer
		Dim i As Integer
		Dim iRStream As TextReader
		Dim iDStream As TextReader
		
		Dim iError As Integer
		Dim TestForce As Single
		Dim TestStress As Single
		Dim TestStream As StreamReader
		Dim TestLine As String
		Dim ScriptLine As String
		Dim TestDisp As Single
		Dim DStream As StreamReader
		Dim oStream As StreamWriter
		Dim TestFName As String
		
		Dim Dummy() As String
		Dim Record As Integer
		Dim str As String
		
		Dim MsgState As Boolean
		Dim SolverState As Boolean
		Dim MessageType As Integer
		
		'******************************************************************************
		
		ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
		' Deleting the marker first means it exists afterwards only if this run reaches the
		' results step with iErr at 0.
		If My.Computer.FileSystem.FileExists(ResultsFile) Then
			My.Computer.FileSystem.DeleteFile(ResultsFile)
		End If
		
		
		'Solver macro file
		'----------------
		MacroFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & "_SOLVE.MAC"
		
		' The solve macro resumes the model database, renames the job and solves load steps 1 to
		' NumberOfLoadCases. That count must already match the script's cases, because it is not
		' recounted from the script here.
		oStream = My.Computer.FileSystem.OpenTextFileWriter(MacroFile, False)
		
		oStream.WriteLine("! IBIS ANSYS SOLVER FILE:" & MacroFile)
		oStream.WriteLine("! This file executes the solver")
		oStream.WriteLine("RESUME," & My.Computer.FileSystem.GetName(State.FEModelFile) & ",DB       ! open file")
		oStream.WriteLine("NPLOT")
		oStream.WriteLine("/FILNAME," & My.Computer.FileSystem.GetName(State.FEModelFile) & "       ! CHANGE JOBNAME")
		oStream.WriteLine("/SOLU")
		oStream.WriteLine("LSSOLVE,1," & NumberOfLoadCases & ",1 ! SOLVE LOAD STEP")
		oStream.WriteLine("FINISH")
		oStream.WriteLine("SAVE")
		oStream.Close()
		
		'Post-processor file
		'----------------------------
		MacroFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & "_RESULT.MAC"
		'
		'  ANSYS RESULTS MACRO
		'
		oStream = My.Computer.FileSystem.OpenTextFileWriter(MacroFile, False)
		oStream.WriteLine("! IBIS ANSYS POST PROCESSOR MACRO FILE:" & MacroFile)
		
		oStream.WriteLine("! **** NODE STRESS OUTPUT")
		oStream.WriteLine("RESUME," & My.Computer.FileSystem.GetName(State.FEModelFile) & ",DB       ! open file")
		oStream.WriteLine("NPLOT")
		oStream.WriteLine("/FILNAME," & My.Computer.FileSystem.GetName(State.FEModelFile) & "       ! CHANGE JOBNAME")
		oStream.WriteLine("/POST1       ! Enter post processor")
		' The page length is set to the node count plus 50, so each nodal listing prints without
		' page breaks; nNode must be set before this call.
		oStream.WriteLine("/PAGE,,," & nNode + 50 & "       ! number of lines per page")
		oStream.WriteLine("/HEADER,OFF,OFF,OFF,OFF,ON,OFF    ! Turn off header output")
		
		'Print the stresses for each load cases to separate files (extension .R001...)
		'----------------------------------------------------------------------------
		For iStep = 1 To NumberOfLoadCases
			
			ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R" & VB6.Format(iStep, "000")
			
			oStream.WriteLine("SET," & iStep & ",LAST       ! Open load case")
			' /OUTPUT takes the file name and extension as separate fields, so R001 becomes the
			' extension, giving the same .R### names that SolveModelFEA uses.
			oStream.WriteLine("/OUTPUT," & GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ",R" & VB6.Format(iStep, "000") & "                ! Output to file ")
			oStream.WriteLine("PRNSOL,S,COMP                     ! Component stresses")
			oStream.WriteLine("/OUTPUT                           ! Output back to screen")
			
		Next iStep
		
		'Print the displacements for each load cases to separate files (extension .D001...)
		'----------------------------------------------------------------------------
		For iStep = 1 To NumberOfLoadCases
			
			ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".D" & VB6.Format(iStep, "000")
			
			oStream.WriteLine("SET," & iStep & ",LAST       ! Open load case")
			' The displacement listings go to .D### files in the same way, one SET and PRNSOL
			' block per load step.
			oStream.WriteLine("/OUTPUT," & GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ",D" & VB6.Format(iStep, "000") & "                ! Output to file ")
			oStream.WriteLine("PRNSOL,U,COMP                     ! Component displacements")
			oStream.WriteLine("/OUTPUT                           ! Output back to screen")
			
		Next iStep
		
		'  end of post processor
		oStream.WriteLine("FINISH       ! Exit post processor")
		
		'  Create loaded node displacement curves
		'--------------------------------------
		ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".PVH"
		
		' A second section is appended to the same result macro after its first FINISH; it records
		' ForceNode's Y displacement over all stored sets in POST26.
		oStream.WriteLine("! IBIS ANSYS POST PROCESSOR MACRO FILE:" & MacroFile)
		oStream.WriteLine("! **** LOAD DISPLACEMENT CURVE")
		oStream.WriteLine("RESUME," & My.Computer.FileSystem.GetName(State.FEModelFile) & ",DB       ! open file")
		oStream.WriteLine("/FILNAME," & My.Computer.FileSystem.GetName(State.FEModelFile) & "       ! CHANGE JOBNAME")
		oStream.WriteLine("/POST26       ! Enter post processor")
		oStream.WriteLine("! The load displacement curve is written to: " & ResultsFile)
		'  print out data to file
		oStream.WriteLine("NSOL,2," & ForceNode & ",U,Y              ! Force node displacement")
		oStream.WriteLine("STORE,NEW                  ! Get the data from the results file")
		oStream.WriteLine("*GET,ARRAYSIZE,VARI,,NSETS ! Get the number of load increments stored")
		oStream.WriteLine("*DIM,U_Y,ARRAY,ARRAYSIZE   ! Create array  ")
		oStream.WriteLine("VGET,U_Y(1),2              ! Store time history data of variable 2   ")
		' ResultsFile holds the .PVH name at this point, and that is the file the results step
		' reopens as TestFName.
		oStream.WriteLine("*CFOPEN," & ResultsFile & "           ! Create load displacement curve file")
		oStream.WriteLine("*VWRITE,U_Y(1)             ! Write displacement data to file")
		oStream.WriteLine("(6x,f12.6)                 ! formatting ")
		oStream.WriteLine("*CFCLOSE" & vbTab & vbTab & "             ! Close file ")
		oStream.WriteLine("FINISH")
		
		oStream.Close()
		
		MacroFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & "_SOLVE.MAC"
		LogActivity("ANSYS Macro file created: " & Trim(MacroFile), False, False, False, System.Drawing.Color.Green)
		' The macro names are rebuilt because MacroFile last held the _RESULT name; the solve
		' prompt comes first so the user runs the macros in the order they depend on each other.
		DisplayMessage("Please execute: " & Trim(MacroFile) & vbCrLf & "in ANSYS and wait until time = " & NumberOfLoadCases & " is displayed.", 1, "Attention")
		
		MacroFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & "_RESULT.MAC"
		LogActivity("ANSYS Macro file created: " & Trim(MacroFile), False, False, False, System.Drawing.Color.Green)
		DisplayMessage("Now execute: " & Trim(MacroFile) & vbCrLf & "in ANSYS to create result files and then press OK", 1, "Attention")
		
		'Has the solve-seperate stress and displacement results macro been executed by seeing if the
		'first results file exists
		ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".R001"
		' The existence of the first stress listing is the only check that the result macro has
		' run before the .PVH and script files are opened.
		If My.Computer.FileSystem.FileExists(ResultsFile) Then
			'
			ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".DPH"
			TestFName = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".PVH"
			oStream = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
			oStream.WriteLine("h,P")
			'  Now open the results PVH file
			TestStream = My.Computer.FileSystem.OpenTextFileReader(TestFName)
			DStream = My.Computer.FileSystem.OpenTextFileReader(Test.FEScriptFile)
			' Here the first script line is treated as a header and skipped before load cases are
			' counted.
			TestLine = DStream.ReadLine()
			LoadCaseNumber = 0
			lblPleaseWait.Text = "Creating data files. Please wait..."
			LogActivity("Creating data files...", False, False, False, State.LogTextColour)
			Do While Not DStream.EndOfStream
				
				ScriptLine = DStream.ReadLine()
				'UPGRADE_WARNING: Couldn't resolve default property of object ReadRecord(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				State.TestForceApplication = ReadRecord(ScriptLine, 1, ",")
				If State.TestForceApplication = "Loading" Or State.TestForceApplication = "Unloading" Or State.TestForceApplication = "Maximum" Then
					
					LoadCaseNumber = LoadCaseNumber + 1
					
					'UPGRADE_WARNING: Couldn't resolve default property of object ReadRecord(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					TestForce = Val(ReadRecord(ScriptLine, 3, ","))
					If Test.FEProbeType = "Pressure" Then
						TestStress = TestForce * Test.FEMaxLoad * PI * Test.FEIndenterAngle ^ 2
					Else
						TestStress = TestForce * Test.FEMaxLoad
					End If
					
					' One .PVH line is taken for each load case, so the Nth case is paired with
					' the Nth stored displacement; the sign is kept as written, unlike the FEA
					' path.
					TestLine = TestStream.ReadLine()
					' Val skips the six leading blanks from the 6x format and reads the number
					' that follows.
					TestDisp = Val(TestLine)
					oStream.WriteLine(VB6.Format(VB6.Format(TestDisp, "0.00000E+00"), "@@@@@@@@@@@@") & "," & VB6.Format(VB6.Format(TestStress, "0.00000E+00"), "@@@@@@@@@@@@"))
					
				End If
				
			Loop 
			DStream.Close()
			TestStream.Close()
			
			oStream.Close()
			
			LogActivity("Results data files created.", False, False, False, State.LogTextColour)
			' As in SolveModelFEA, the dated .RSLT marker is written only when the form-level iErr
			' is 0.
			If iErr = 0 Then
				ResultsFile = GetAbsolutePathName(State.FEModelFile) & GetBaseName(State.FEModelFile, ".") & ".RSLT"
				oStream = My.Computer.FileSystem.OpenTextFileWriter(ResultsFile, False)
				oStream.WriteLine("Results data files created: " & Today)
				oStream.Close()
				LogActivity("Data files created.", False, False, False, State.LogTextColour)
			End If
		Else
			LogActivity("Results file not found", False, False, False, System.Drawing.Color.Red)
			' Nothing is written on this path, and .RSLT stays deleted until a later run finds
			' .R001.
			DisplayMessage("Please run both the solver and results macros" & vbCrLf & "and then press Solve again.", 0, "Warning")
		End If
		
		lblPleaseWait.Visible = False
		LogActivity("Solver completed.", False, False, False, State.LogTextColour)
		
		' The return value is 0 on every path, including when the results files were not found.
		SolveModelASY = 0
		
	End Function
End Class
