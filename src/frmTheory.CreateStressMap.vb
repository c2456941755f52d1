' Builds a table of indentation stress results from the form's inputs, writes it as
' comma-separated text, then offers to turn that text into a Surfer map or a Grapher graph. The
' click handler picks an output name and reads the inputs into locals and the shared Test record.
' It then writes a header row and fills the rows in one of three ways: a grid of points for
' contours, stress trajectories traced outward from seed points, or surface displacements. The
' text file is closed before CreateMap or CreateGrapherFile runs on it. The shared
' gblProcessCancelled flag links the loops to the Stop button, and CheckZero keeps exact zero
' coordinates out of the stress calls.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmTheory
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every path ends at cmdCreateExit, which normal flow falls into, or at ErrHandler, and both
	''' re-enable Create and disable Stop. Loop counters such as i, j and k are declared Single, so
	''' each For loop steps in Single arithmetic.
	''' </summary>
	Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
		Dim msg As String
		Dim CurrentDirectory As String
		Dim DestinationUtility As String
		Dim DataOut As String
		Dim CreateFile As String
		Dim CreateGrid As String
		Dim CreateMapFile As String
		Dim CreateGrapher As String
		Dim LoopX As String
		Dim plotorientation As String
		Dim Textstring As String
		Dim CalcChar As String
		Dim SimulationFile As System.IO.StreamWriter
		Dim rat As Single
		Dim za As Single
		Dim Delta As Single
		Dim fr As Single
		Dim theta As Single
		Dim zstep As Single
		Dim rstep As Single
		Dim z_Limit_Check As Single
		Dim CycleNumber As Single
		Dim z_Test_Size As Single
		Dim NoOfPoints As Single
		Dim Step_Size As Single
		Dim Store_XY As Single
		Dim local_r_Start As Single
		Dim local_r_Stop As Single
		Dim OrientationAngle As Single
		Dim k As Single
		Dim za_Temp As Single
		Dim rat_Temp As Single
		Dim sr As Single
		Dim z1 As Single
		Dim sn As Single
		Dim ts As Single
		Dim ang1 As Single
		Dim rstep1 As Single
		Dim zstep1 As Single
		Dim i As Single
		Dim j As Single
		Dim m As Single
		Dim IsSpecimenIncompressible As Single
		Dim zVec As Single
		Dim rVec As Single
		Dim Zmin As Single
		Dim Orientef As Single
		Dim RecordToPlot As Single
		Dim PlotDepth As Single

		' Any run-time error jumps to ErrHandler, which resets the buttons and restores the
		' working directory but shows no message.
		On Error GoTo ErrHandler
		
		' Create stays disabled until one of the exits below runs, so a second run cannot start
		' while this one writes. Stopping takes effect only through gblProcessCancelled, which the
		' loops poll; a stop from an earlier run is cleared here.
		cmdCreate.Enabled = False
		cmdStop.Enabled = True
		gblProcessCancelled = False
		
		' Saved so that ErrHandler can put back the working directory and the dialog's starting
		' folder; the normal exit does not use it.
		CurrentDirectory = CurDir()
		
		Textstring = ""
		z1 = 0
		sn = 0
		ts = 0
		ang1 = 0
		theta = 0
		i = 0
		j = 0
		za_Temp = 0
		rat_Temp = 0
		plotorientation = ""
		DestinationUtility = ""
		
		' Select Case True takes the first checked option in order, so Grapher wins over Surfer
		' and Text is the fallback. The suggested name is the parameter file's base name with the
		' matching extension, and an empty result from SaveDiskFile skips all the work below.
		Select Case True
			Case optGrapher.Checked
				DestinationUtility = "Grapher"
				State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & ".grf"
				DataOut = SaveDiskFile("Grapher Files (*.grf)|*.grf", State.TestDataFile, False, True)
			Case optSurfer.Checked
				DestinationUtility = "Surfer"
				State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & ".srf"
				DataOut = SaveDiskFile("Surfer Files (*.srf)|*.srf", State.TestDataFile, False, True)
			Case Else
				DestinationUtility = "Text"
				State.TestDataFile = GetBaseName(State.TestParameterFile, ".") & ".txt"
				DataOut = SaveDiskFile("Text Files (*.txt)|*.txt", State.TestDataFile, False, True)
		End Select
		
		If DataOut <> "" Then
			
			Me.Refresh()
			
			' The raw rows always go to a .txt file beside the chosen path, whatever extension was
			' picked. The other names share its folder and base name, so choosing run.srf writes
			' run.txt in the same folder.
			CreateFile = GetAbsolutePathName(DataOut) & GetBaseName(DataOut, ".") & ".txt"
			CreateGrid = GetAbsolutePathName(DataOut) & GetBaseName(DataOut, ".") & ".grd"
			CreateMapFile = GetAbsolutePathName(DataOut) & GetBaseName(DataOut, ".") & ".srf"
			CreateGrapher = GetAbsolutePathName(DataOut) & GetBaseName(DataOut, ".") & ".grf"
			
			' From here State.TestDataFile holds the path the user chose rather than the suggested
			' one.
			State.TestDataFile = DataOut
			
			' Opened with append set to False, so an existing .txt of that name is overwritten.
			' The file exists from this point even if the run stops at the both-zero check below,
			' where it is left empty.
			SimulationFile = My.Computer.FileSystem.OpenTextFileWriter(CreateFile, False)
			
			' Val reads the leading number in each box and gives 0 for text that does not start
			' with one, so blank boxes become 0 limits. Delta is taken as a magnitude, so only the
			' limits set the direction of each step.
			rat = Val(txtra.Text)
			za = Val(txtza.Text)
			Delta = Math.Abs(Val(txtDelta.Text))
			fr = Val(txtWeightingFactor.Text)
			theta = Val(txtTheta.Text)
			Test.SpecimenElasticModulus = Val(txtSpecimenElasticModulus.Text)
			Test.SpecimenPoissonsRatio = Val(txtSpecimenPoissonsRatio.Text)
			Test.IndenterModulus = Val(txtIndenterModulus.Text)
			Test.IndenterPoissonsRatio = Val(txtIndenterPoissonsRatio.Text)
			Test.Indenter_Eta = Val(txtIndenterEta.Text)
			Test.SpecimenHardness = Val(txtSpecimenHardness.Text)
			
			' Step signs follow the limits so each For loop walks from 0 toward the limit. With
			' Delta = 10 and za = -1, zstep = -0.1, giving 11 z values. The loops run on to half a
			' step past the limit, so Single rounding in the summed steps cannot drop the last one.
			If za < 0 Then
				zstep = -1 / Delta
			Else
				zstep = 1 / Delta
			End If
			
			If rat < 0 Then
				rstep = -1 / Delta
			Else
				rstep = 1 / Delta
			End If
			
			' This is the value CheckZero puts in place of an exact zero coordinate. It is larger
			' when the r limit is 0, that is, when the run covers only the z axis: the point (0,
			' 0) is then computed at (0.05, 0.05) instead of (0.0001, 0.0001).
			If rat = 0 Then
				z_Limit_Check = 0.05
			Else
				z_Limit_Check = 0.0001
			End If
			
			If rat = 0 And za = 0 Then
				msg = "Both axes limits are 0. Cannot continue."
				DisplayMessage(msg, MsgBoxStyle.OkOnly, "Error")
				SimulationFile.Close()
				SimulationFile = Nothing
			Else
			
				LoopX = "r/a,z/a,"
				
				' LoopX is used again after the run, where ReadRecord takes its fields 1 to 3 as
				' Grapher axis titles, so the order of these headers decides those titles.
				Select Case cmbCalculationType.Text
					Case "Contours"
						If chksr.Checked = True Then
							LoopX = LoopX & "SR,"
						End If
						If chkshoop.Checked = True Then
							LoopX = LoopX & "SQ,"
						End If
						If chksz.Checked = True Then
							LoopX = LoopX & "SZ,"
						End If
						If chktrz.Checked = True Then
							LoopX = LoopX & "RZ,"
						End If
						If chkalpha.Checked = True Then
							LoopX = LoopX & "alpha,"
						End If
						If chkS1.Checked = True Then
							LoopX = LoopX & "S1,"
						End If
						If chkS2.Checked = True Then
							LoopX = LoopX & "S2,"
						End If
						If chkS3.Checked = True Then
							LoopX = LoopX & "S3,"
						End If
						If chksq.Checked = True Then
							LoopX = LoopX & "SA,"
						End If
						If chktq.Checked = True Then
							LoopX = LoopX & "TA,"
						End If
						If chktmax.Checked = True Then
							LoopX = LoopX & "TM,"
						End If
						If chkHydrostatic.Checked = True Then
							LoopX = LoopX & "SH,"
						End If
						If chkTR.Checked = True Then
							LoopX = LoopX & "TR,"
						End If
						If chkVM.Checked = True Then
							LoopX = LoopX & "VM,"
						End If
						If chkOct.Checked = True Then
							LoopX = LoopX & "OT,"
						End If
					Case "Trajectories"
						If opts1Traj.Checked = True Then
							LoopX = LoopX & "S1,"
						End If
						If opts3Traj.Checked = True Then
							LoopX = LoopX & "S3,"
						End If
						If optT1Traj.Checked = True Then
							LoopX = LoopX & "T1,"
						End If
						If optT2Traj.Checked = True Then
							LoopX = LoopX & "T2,"
						End If
						If chkMag.Checked = True Then
							LoopX = LoopX & "Magnitude,"
						End If
					Case "Displacements"
						' Displacement output replaces the r/a, z/a headers with r: its rows are
						' surface points, written as r and the chosen displacements.
						LoopX = "r,"
						If chkdr.Checked = True Then
							LoopX = LoopX & "dr,"
						End If
						If chkdz.Checked = True Then
							LoopX = LoopX & "dz,"
						End If
				End Select
				
				' Drops the trailing comma. LoopX always holds at least a coordinate header, so
				' it is never empty here.
				LoopX = Mid(LoopX, 1, Len(LoopX) - 1)
				
				' The header is written before any data row, so it is always the first line of the
				' file.
				SimulationFile.WriteLine(LoopX)
				
				Select Case cmbCalculationType.Text
					Case "Trajectories"
						
						CycleNumber = 1
						
						' Each cycle serves one option: 1 is S1, 2 is S3, 3 is T1, 4 and 5 are the
						' two passes of T2, and 6 is the crack path. Store_XY is reset to 0 at the
						' top, so a cycle whose option is unchecked sets nothing and is skipped at
						' the Store_XY test.
						For CycleNumber = 1 To 6
							
							' Reset on every cycle, so after the loop it holds cycle 6's value: 2
							' for a crack path with a punch, otherwise 6. That value is what
							' CreateMap receives for trajectories.
							z_Test_Size = 6
							
							NoOfPoints = 0
							
							Step_Size = 1
							
							Store_XY = 0
							
							' S1 seeds lie on the z axis and run from 0 to the z limit. The S3, T1
							' and crack-path cycles seed along the surface from 0 to the r limit,
							' and they differ only in OrientationAngle and the indenter types that
							' shrink z_Test_Size.
							If opts1Traj.Checked = True And CycleNumber = 1 Then
								Store_XY = zstep
								
								local_r_Start = 0
								
								local_r_Stop = za
								
								OrientationAngle = 0
								
								plotorientation = "z"
								
								If cmbIndenterType.Text = "Punch" Or cmbIndenterType.Text = "Cone" Then
									z_Test_Size = 2
								End If
							End If
							
							If opts3Traj.Checked = True And CycleNumber = 2 Then
								Store_XY = rstep
								
								local_r_Start = 0
								
								local_r_Stop = rat
								
								OrientationAngle = -90
								
								plotorientation = "r"
								
								If cmbIndenterType.Text = "Punch" Then
									z_Test_Size = 2
								End If
							End If
							
							If optT1Traj.Checked = True And CycleNumber = 3 Then
								Store_XY = rstep
								
								local_r_Start = 0
								
								local_r_Stop = rat
								
								OrientationAngle = -135
								
								plotorientation = "r"
								
								If cmbIndenterType.Text = "Sphere" Or cmbIndenterType.Text = "Punch" Or cmbIndenterType.Text = "Point" Then
									z_Test_Size = 2
								End If
							End If
							
							' T2 is seeded twice. Cycle 4 walks the surface from the r limit back
							' to 0, so Store_XY is negated to match, and cycle 5 walks the z axis.
							If optT2Traj.Checked = True And CycleNumber = 4 Then
								Store_XY = -rstep
								
								local_r_Start = rat
								
								local_r_Stop = 0
								
								OrientationAngle = -45
								
								plotorientation = "r"
							End If
							
							If optT2Traj.Checked = True And CycleNumber = 5 Then
								Store_XY = zstep
								
								local_r_Start = 0
								
								local_r_Stop = za
								
								OrientationAngle = -45
								
								plotorientation = "z"
							End If
							
							If optCrackPath.Checked = True And CycleNumber = 6 Then
								Store_XY = rstep
								
								local_r_Start = 0
								
								local_r_Stop = rat
								
								OrientationAngle = -90
								
								plotorientation = "r"
								
								If cmbIndenterType.Text = "Punch" Then
									z_Test_Size = 2
								End If
								
							End If
							
							NoOfPoints = 0
							
							If Store_XY <> 0 Then
								
								' Each k is one seed point, and the Do loop below traces a path
								' from it, writing one row per step. NoOfPoints counts seeds
								' within this cycle and goes into every row, which tags the path
								' each row belongs to.
								For k = local_r_Start To local_r_Stop + Store_XY / 2 Step Store_XY
									
									' Progress is the seed's distance from 0 over the larger end
									' of the seed range.
									ShowProgress(0, Math.Abs(k), Maximum(Math.Abs(local_r_Stop), Math.Abs(local_r_Start)), 0, 0, "Calculating trajectories...", "Please wait... ", "", False)
									System.Windows.Forms.Application.DoEvents()
									
									Textstring = ""
									
									CalcChar = ""
									
									NoOfPoints = NoOfPoints + 1
									
									' The seed lies on the axis named by plotorientation, and the
									' other coordinate starts at 0.
									Select Case plotorientation
										Case "z"
											za_Temp = k
											rat_Temp = 0
										Case "r"
											rat_Temp = k
											za_Temp = 0
									End Select
									
									' Step_Size counts the steps along the current path and starts
									' again at 1 for each seed.
									Step_Size = 1
									
									Do 
										' Applied on every step, so the stress functions are not
										' handed an exact zero coordinate, including when a trace
										' lands exactly on an axis.
										za_Temp = CheckZero(za_Temp, z_Limit_Check)
										rat_Temp = CheckZero(rat_Temp, z_Limit_Check)
										
										sr = 0
										If chkMag.Checked = True Or optCrackPath.Checked = True Then
											' CalcChar is passed here and is what the row carries
											' after the seed number. It is cleared once per seed,
											' not per step.
											CalculateStressMagnitudes(cmbIndenterType.Text, Math.Abs(rat_Temp), Math.Abs(za_Temp), Val(txtTheta.Text), Val(txtWeightingFactor.Text), CalcChar)
										End If
										
										If optCrackPath.Checked = False Then
											' The three stress components at the current point
											' give the principal direction through StressAngle.
											' Its result enters theta, which is in degrees because
											' it is turned to radians below.
											z1 = RadialStress(cmbIndenterType.Text, Math.Abs(rat_Temp), Math.Abs(za_Temp), Test.SpecimenPoissonsRatio, Val(txtIndenterLoad.Text))
											sn = NormalStress(cmbIndenterType.Text, Math.Abs(rat_Temp), Math.Abs(za_Temp), Test.SpecimenPoissonsRatio, Val(txtIndenterLoad.Text))
											ts = ShearStress(cmbIndenterType.Text, Math.Abs(rat_Temp), Math.Abs(za_Temp), Test.SpecimenPoissonsRatio, Val(txtIndenterLoad.Text))
											
											ang1 = StressAngle(z1, sn, ts)
											
											' theta is the step direction, where its sine gives
											' the r part and its cosine the z part.
											' OrientationAngle turns the principal direction for
											' the family being traced, for example 0 for the S1
											' cycle and -90 for S3.
											theta = (90.0 - ang1) + OrientationAngle
											
											' Both divisors are 50/Step_Size, so step n moves n/50
											' of a grid step. With Delta = 10, a grid step of 0.1,
											' the steps are 0.002, 0.004 and 0.006, and after 10
											' steps the path has covered 0.11.
											rstep1 = 50.0 / Step_Size
											
											zstep1 = 50.0 / Step_Size
											
											' A coordinate still equal to the CheckZero substitute
											' is set back to 0 before stepping, so the nudge is
											' not carried into the path.
											If rat_Temp = z_Limit_Check Then
												rat_Temp = 0
											End If
											If za_Temp = z_Limit_Check Then
												za_Temp = 0
											End If
											
											' (Abs(Store_XY) * rstep) / Abs(rstep) is the size of
											' Store_XY with the sign of rstep. The path therefore
											' moves toward the limit side of each axis, whichever
											' direction the seeds were walked.
											rat_Temp = rat_Temp + (Math.Abs(Store_XY) * rstep) / Math.Abs(rstep) / rstep1 * Math.Sin(2 * Math.PI * theta / 360)
											
											za_Temp = za_Temp + (Math.Abs(Store_XY) * zstep) / Math.Abs(zstep) / zstep1 * Math.Cos(2 * Math.PI * theta / 360)
											
										Else
										End If
										
										' Rows hold r, z, the seed number and then CalcChar;
										' crack-path rows add sr at the end.
										If optCrackPath.Checked = True Then
											Textstring = rat_Temp & ", " & za_Temp & ", " & NoOfPoints & "," & CalcChar & "," & sr
										Else
											Textstring = rat_Temp & ", " & za_Temp & ", " & NoOfPoints & "," & CalcChar
										End If
										
										' Drops the last character; when CalcChar is empty, that
										' is the comma after the seed number.
										Textstring = Mid(Textstring, 1, Len(Textstring) - 1)
										
										SimulationFile.WriteLine(Textstring)
										
										' A crack path is not traced: its seed's one row is all.
										If optCrackPath.Checked = True Then Exit Do
										
										' And binds tighter than Or. The trace stops as soon as
										' either coordinate leaves the span between 0 and its
										' limit, on whichever side the limit lies. Apart from
										' cancellation and the crack path this is the only exit
										' from the Do loop.
										If za < 0 And za_Temp > 0 Or za < 0 And za_Temp < za Or za > 0 And za_Temp < 0 Or za > 0 And za_Temp > za Then
											Exit Do
										End If
										If rat < 0 And rat_Temp > 0 Or rat < 0 And rat_Temp < rat Or rat > 0 And rat_Temp < 0 Or rat > 0 And rat_Temp > rat Then
											Exit Do
										End If
										
										If gblProcessCancelled = True Then Exit Do
										
										Step_Size = Step_Size + 1
										
									Loop 
									
								Next k
								
							End If
							
						Next CycleNumber
						
						' Cleared so that the log at the end shows only text that CreateMap or
						' CreateGrapherFile leave in it.
						Textstring = ""
						
					Case "Displacements"
						
						' One row is written per surface point from r = 0 to the r limit, and z is
						' passed as 0 to CalculateDisplacements.
						For i = 0 To rat + rstep / 2 Step rstep
							
							ShowProgress(0, i, rat, 0, 0, "Calculating Quantities", "Please wait... " & VB6.Format(i / rat * 100, "##0.0") & "%", "", False)
							System.Windows.Forms.Application.DoEvents()
							
							Textstring = CStr(i) & ","
							
							' m depends only on the material inputs, so it is the same for every
							' point.
							m = CompositeModulus(Test.SpecimenElasticModulus, Test.SpecimenPoissonsRatio, Test.IndenterModulus, Test.IndenterPoissonsRatio)
							
							IsSpecimenIncompressible = (IsSpecimenIncompressible = Test.SpecimenElasticModulus / (1 - Test.SpecimenPoissonsRatio ^ 2))
							
							' rVec and zVec, passed last, supply the dr and dz columns written
							' just below.
							CalculateDisplacements(cmbIndenterType.Text, Val(txtIndenterAngle.Text), Val(txtIndenterEta.Text), Math.Abs(i), 0, m, 0, Val(txtIndenterLoad.Text), rVec, zVec)
							
							If chkdr.Checked = True Then
								Textstring = Textstring & rVec & ","
							End If
							
							If chkdz.Checked = True Then
								Textstring = Textstring & zVec & ","
							End If
							
							' Drops the comma after the last field; with neither box checked, the
							' row is just r.
							Textstring = Mid(Textstring, 1, Len(Textstring) - 1)
							
							SimulationFile.WriteLine(Textstring)
							
							If gblProcessCancelled = True Then Exit For
							
						Next i
						
						Textstring = ""
						
					Case "Contours"
						
						' This is the size CreateMap receives for contour maps.
						z_Test_Size = 1
						
						' The outer loop runs over r and the inner over z, so rows run down each z
						' column before r advances. With Delta = 10, rat = 1 and za = -1, that
						' gives 11 r values times 11 z values, or 121 rows after the header.
						For i = 0 To rat + rstep / 2 Step rstep
							
							ShowProgress(0, i, rat, 0, 0, "Calculating Quantities", "Please wait... " & VB6.Format(i / rat * 100, "##0.0") & "%", "", False)
							System.Windows.Forms.Application.DoEvents()
							
							For j = 0 To za + zstep / 2 Step zstep
								
								' The row keeps the raw grid values; only the values passed to the
								' calculation go through CheckZero.
								Textstring = CStr(i) & "," & CStr(j) & ","
								
								rat_Temp = CheckZero(i, z_Limit_Check)
								za_Temp = CheckZero(j, z_Limit_Check)
								
								' Textstring already holds the r and z fields with their commas
								' when it is passed in. The last character of whatever it holds
								' afterwards is then dropped.
								CalculateStressMagnitudes(cmbIndenterType.Text, Math.Abs(rat_Temp), Math.Abs(za_Temp), Val(txtTheta.Text), Val(txtWeightingFactor.Text), Textstring)
								
								Textstring = Mid(Textstring, 1, Len(Textstring) - 1)
								
								SimulationFile.WriteLine(Textstring)
								
							Next j
							
							' Stop is checked once per finished z column, so a cancelled grid ends
							' on a whole column.
							If gblProcessCancelled = True Then Exit For
							
						Next i
						
						Textstring = ""
						
				End Select
				
				' Clears the progress display once the loops are done.
				ShowProgress(0, 0, 0, 0, 0, "", " ", "", False)
				
				' Closed before any map or graph step, so the text is complete on disk when those
				' steps read it.
				SimulationFile.Close()
				SimulationFile = Nothing
				
				' A cancelled run keeps its partial file but offers no map or graph.
				If gblProcessCancelled = True Then
					msg = "Writing results to file cancelled."
					DisplayMessage(msg, MsgBoxStyle.OkOnly, "Attention")
				Else
					Select Case cmbCalculationType.Text
						Case "Contours"
							' The contour and trajectory CreateMap calls differ only in the second
							' argument, "C" here and "T" below, and in z_Test_Size.
							Select Case DestinationUtility
								Case "Surfer"
									msg = "Results written to text file: " & CreateFile & vbNewLine & "Press OK to create map."
									If DisplayMessage(msg, MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Ok Then
										Zmin = 0
										Orientef = 0
										Textstring = ""
										Call CreateMap(CreateFile, "C", z_Test_Size, Zmin, rstep, rat, Orientef, zstep, za, cmbIndenterType.Text, Textstring, "SF", True)
									End If
								Case "Grapher"
									' A Grapher line needs one axis to be 0. With rat = 0 the rows
									' vary only in z/a, so column 2 is plotted with column 3, the
									' first chosen quantity; otherwise column 1, r/a, is used. The
									' axis titles come from the same fields of LoopX.
									If rat = 0 Or za = 0 Then
										msg = "Results written to text file: " & CreateFile & vbNewLine & "Press OK to create graph."
										If DisplayMessage(msg, MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Ok Then
											If rat = 0 Then
												RecordToPlot = 2
												PlotDepth = 3
												Call CreateGrapherFile(CreateFile, CreateGrapher, RecordToPlot, PlotDepth, ReadRecord(LoopX, 2, ","), ReadRecord(LoopX, 3, ","), 1, False, 1, Textstring, True)
											Else
												RecordToPlot = 1
												PlotDepth = 3
												Call CreateGrapherFile(CreateFile, CreateGrapher, RecordToPlot, PlotDepth, ReadRecord(LoopX, 1, ","), ReadRecord(LoopX, 3, ","), 1, False, 1, Textstring, True)
											End If
										End If
									Else
										msg = "Must use Surfer output for 2D contours."
										DisplayMessage(msg, MsgBoxStyle.OkOnly, "Error")
									End If
								Case Else
									msg = "Results written to text file: " & CreateFile
									DisplayMessage(msg, MsgBoxStyle.OkOnly, "Attention")
							End Select
						' Displacement rows hold r and the chosen displacements, so Grapher is
						' given columns 1 and 2.
						Case "Displacements"
							Select Case DestinationUtility
								Case "Surfer"
									msg = "Must use Grapher output for displacements."
									DisplayMessage(msg, MsgBoxStyle.OkOnly, "Error")
								Case "Grapher"
									msg = "Results written to text file: " & CreateFile & vbNewLine & "Press OK to create graph."
									If DisplayMessage(msg, MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Ok Then
										RecordToPlot = 1
										PlotDepth = 2
										Call CreateGrapherFile(CreateFile, CreateGrapher, RecordToPlot, PlotDepth, ReadRecord(LoopX, 1, ","), ReadRecord(LoopX, 2, ","), 1, False, 1, Textstring, True)
									End If
								Case Else
									msg = "Results written to text file: " & CreateFile
									DisplayMessage(msg, MsgBoxStyle.OkOnly, "Attention")
							End Select
						Case "Trajectories"
							Select Case DestinationUtility
								Case "Surfer"
									msg = "Results written to text file: " & CreateFile & vbNewLine & "Press OK to create map."
									If DisplayMessage(msg, MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Ok Then
										Zmin = 0
										Orientef = 0
										Textstring = ""
										Call CreateMap(CreateFile, "T", z_Test_Size, Zmin, rstep, rat, Orientef, zstep, za, cmbIndenterType.Text, Textstring, "SF", True)
									End If
								' Trajectory rows are plotted from columns 1 and 2, r/a and z/a,
								' so the graph shows the shape of the paths.
								Case "Grapher"
									msg = "Results written to text file: " & CreateFile & vbNewLine & "Press OK to create graph."
									If DisplayMessage(msg, MsgBoxStyle.OkCancel, "Attention") = MsgBoxResult.Ok Then
										RecordToPlot = 1
										PlotDepth = 2
										Call CreateGrapherFile(CreateFile, CreateGrapher, RecordToPlot, PlotDepth, ReadRecord(LoopX, 1, ","), ReadRecord(LoopX, 2, ","), 1, False, 1, Textstring, True)
									End If
								Case Else
									msg = "Results written to text file: " & CreateFile
									DisplayMessage(msg, MsgBoxStyle.OkOnly, "Attention")
							End Select
					End Select
				End If
			End If
		Else
		End If
		
		' Only text handed back through Textstring by a map or graph step reaches the log;
		' otherwise it is empty here.
		If Textstring <> "" Then
			Call LogActivity(Textstring, False, False, False, State.LogTextColour)
		End If
		
cmdCreateExit: 
		
		cmdStop.Enabled = False
		cmdCreate.Enabled = True
		
		Exit Sub
		
' Reached only by a run-time error. The buttons are reset the same way as at cmdCreateExit, and
' the saved directory is restored for the file dialog and for the process.
ErrHandler: 
		
		cmdCreate.Enabled = True
		cmdStop.Enabled = False
		
		frmMainMenu.dlgFileFolderOpen.InitialDirectory = CurrentDirectory
		My.Computer.FileSystem.CurrentDirectory = CurrentDirectory
	End Sub
	
	''' <summary>
	''' Returns LimitToCheck in place of an exact 0 and any other value unchanged: CheckZero(0,
	''' 0.05) gives 0.05, and CheckZero(-0.3, 0.05) gives -0.3. The substitute is positive even on a
	''' negative axis, and the callers here pass Math.Abs of the result to the stress code. It does
	''' not assign to its ByRef parameters.
	''' </summary>
	Function CheckZero(ByRef ValueToCheck As Single, ByRef LimitToCheck As Single) As Single
		If ValueToCheck = 0 Then
			CheckZero = LimitToCheck
		Else
			CheckZero = ValueToCheck
		End If
	End Function
End Class
