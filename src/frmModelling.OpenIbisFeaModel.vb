Option Strict Off
Option Explicit On

Partial Friend Class frmModelling
	Inherits System.Windows.Forms.Form

	Private Function OpenFEAModelFile(ByRef FileName As String) As Boolean
		' reads the FE model file into arrays in memory
		' FileName holds the name of the FE file
		' returns True if the model file was successfully opened and the model built in memory; returns False if the file could not be opened or an error occured in building the model in memory.

		Dim ThisFile As System.IO.StreamReader

		' *******************************************************************

		'  Read the contents of the header file. (Note that the name of
		'  the present header file and other parameters must already be set
		'  up in the global Test parameters.)

		OpenFEAModelFile = False

		Dim ntemp As Integer
		Dim ThisLine As String
		ForceNode = 0
		ResultsFile = ""
		ThisLine = ""
		gblProcessCancelled = False
		State.FEModelFile = FileName
		UpdateWindowCaptions()

		InitialiseArrays(True, True, True, True, True)

		' Each companion file is optional: a missing one is skipped and the function still returns
		' True, leaving that part as InitialiseArrays set it.
		If My.Computer.FileSystem.FileExists(FileName) Then
			' Assemble all the parameters created by the script file into a large array;
			'The first four entries contain Title; Project; Operator; & Part References.
			NodeFile = GetAbsolutePathName(FileName) & GetBaseName(FileName, ".") & ".NOD"
			BeamFile = GetAbsolutePathName(FileName) & GetBaseName(FileName, ".") & ".BEM"
			PlateFile = GetAbsolutePathName(FileName) & GetBaseName(FileName, ".") & ".PLT"
			MaterialsFile = GetAbsolutePathName(FileName) & GetBaseName(FileName, ".") & ".MTR"

			ThisFile = My.Computer.FileSystem.OpenTextFileReader(FileName)
			LogActivity("Header file opened: " & Trim(FileName), False, False, False, State.LogTextColour)
			' Both branches consume exactly five lines, so the fields read after this block line
			' up the same way whether or not the model is named DEFAULT.
			If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then
				ThisLine = ThisFile.ReadLine
				Test.DetailTitle = ReadRecord(ThisFile.ReadLine, 2, ",")
				Test.DetailProject = ReadRecord(ThisFile.ReadLine, 2, ",")
				Test.DetailOperator = ReadRecord(ThisFile.ReadLine, 2, ",")
				Test.DetailSpecimenReference = ReadRecord(ThisFile.ReadLine, 2, ",")
			Else
				ThisLine = ThisFile.ReadLine
				ThisLine = ThisFile.ReadLine
				ThisLine = ThisFile.ReadLine
				ThisLine = ThisFile.ReadLine
				ThisLine = ThisFile.ReadLine
			End If
			' Header fields are taken purely by line position, so the file's line order must match
			' this sequence.
			Test.FEProbeType = ReadRecord(ThisFile.ReadLine, 2, ",")
			Test.FEIndenterAngle = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			Test.FilmThickness = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			Test.FilmResidualStress = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			Test.FEScriptFile = ReadRecord(ThisFile.ReadLine, 2, ",")
			Test.FEMaxLoad = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			Test.IndenterFriction = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			rExtent = Val(ReadRecord(ThisFile.ReadLine, 2, ",")) ' These two values hold the final (calculated) extent of the mesh
			zExtent = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			NumberOfLoadCases = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			LoadCaseMaximum = Val(ReadRecord(ThisFile.ReadLine, 2, ","))
			ThisFile.Close()
			' The Present values start out equal to the values just read from the header.
			PresentFilmThickness = Test.FilmThickness
			PresentrExtent = rExtent
			PresentzExtent = zExtent

			' put the model data into array         'Nodes'
			If My.Computer.FileSystem.FileExists(NodeFile) Then
				ThisFile = My.Computer.FileSystem.OpenTextFileReader(NodeFile)
				LogActivity("Node file opened: " & Trim(NodeFile), False, False, False, State.LogTextColour)
				Try
				nNode = 0
				Dim i, nh As Integer
				Dim Y, Z As Single
				i = 0
				Do While Not ThisFile.EndOfStream ' fill the array 'Nodes'
					ThisLine = ThisFile.ReadLine
					If ThisLine <> "" Then
						' The first non-empty line is written into the existing last column
						' without growing the array. Every later line adds a new column.
						If i = 0 Then
							Nodes(0, UBound(Nodes, 2)) = ReadRecord(ThisLine, 1, ",")
							Nodes(1, UBound(Nodes, 2)) = ReadRecord(ThisLine, 2, ",")
							Nodes(2, UBound(Nodes, 2)) = ReadRecord(ThisLine, 3, ",")
						Else
							' A node is kept only when Z has the same sign as zExtent, and Z of
							' zero passes either way. If zExtent is zero, no node passes, so the
							' array keeps only the first line and nNode stays 0.
							ntemp = ReadRecord(ThisLine, 1, ",")
							Y = ReadRecord(ThisLine, 2, ",")
							Z = ReadRecord(ThisLine, 3, ",")
							' corrects for saves of the FEA model with files from older versions of GLG which gave the z value in the
							' opposite sign to the rest of the code
							If (Z <= 0 And zExtent < 0) Or (Z >= 0 And zExtent > 0) Then
								ReDim Preserve Nodes(2, UBound(Nodes, 2) + 1)
								Nodes(0, UBound(Nodes, 2)) = ntemp
								Nodes(1, UBound(Nodes, 2)) = Y
								Nodes(2, UBound(Nodes, 2)) = Z
								' corrects for older bug in code
								If Nodes(1, UBound(Nodes, 2)) = 0 And Nodes(2, UBound(Nodes, 2)) = 0 Then
									' If several nodes sit at Y = 0 and Z = 0, the last one read
									' wins. If there are none, ForceNode stays 0 from the reset
									' above.
									ForceNode = Nodes(0, UBound(Nodes, 2))
								End If
								nNode = nNode + 1
							End If
						End If
					Else
						' The first blank line ends the node list, and any lines after it are
						' ignored.
						Exit Do
					End If
					i = i + 1
				Loop
				MaxNodeNumber = 0
				' Column 0 is not checked. The comparison is late-bound because the array holds
				' Object values.
				For nh = 1 To UBound(Nodes, 2)
					If Nodes(0, nh) > MaxNodeNumber Then MaxNodeNumber = Nodes(0, nh)
				Next nh
				Finally
				ThisFile.Close()
				End Try
			End If

			'    put the model data into array         'Plates'
			If My.Computer.FileSystem.FileExists(PlateFile) Then
				ThisFile = My.Computer.FileSystem.OpenTextFileReader(PlateFile)
				LogActivity("Plate file opened: " & Trim(PlateFile), False, False, False, State.LogTextColour)
				Dim nh As Integer
				Dim PA, PB, PC, PD, PE, PF As Integer
				PA = 0
				nPlate = 0
				nh = 0
				Do While Not ThisFile.EndOfStream
					'       fill the array 'Plates'
					ThisLine = ThisFile.ReadLine
					If ThisLine <> "" Then '... and the line isn't empty...
						If nh = 0 Then
							Plates(0, UBound(Plates, 2)) = ReadRecord(ThisLine, 1, ",")
							Plates(1, UBound(Plates, 2)) = ReadRecord(ThisLine, 2, ",")
							Plates(2, UBound(Plates, 2)) = ReadRecord(ThisLine, 3, ",")
							Plates(3, UBound(Plates, 2)) = ReadRecord(ThisLine, 4, ",")
							Plates(4, UBound(Plates, 2)) = ReadRecord(ThisLine, 5, ",")
							Plates(5, UBound(Plates, 2)) = ReadRecord(ThisLine, 6, ",")
							Plates(6, UBound(Plates, 2)) = ReadRecord(ThisLine, 7, ",")
							Plates(7, UBound(Plates, 2)) = ReadRecord(ThisLine, 8, ",")
							Plates(8, UBound(Plates, 2)) = ReadRecord(ThisLine, 9, ",")
						Else
							' Only fields 2 and 4 to 8 come from the file, and field 3 is never
							' read. Val gives 0 for missing or non-numeric text, so a short line
							' still adds a plate with zero entries.
							PA = Val(ReadRecord(ThisLine, 2, ","))
							PB = Val(ReadRecord(ThisLine, 4, ","))
							PC = Val(ReadRecord(ThisLine, 5, ","))
							PD = Val(ReadRecord(ThisLine, 6, ","))
							PE = Val(ReadRecord(ThisLine, 7, ","))
							PF = Val(ReadRecord(ThisLine, 8, ","))
							ReDim Preserve Plates(8, UBound(Plates, 2) + 1) ' make room for another plate
							' Every plate gets 4 in row 0, 1 in row 2 and 0 in row 8, whatever the
							' file holds there.
							Plates(0, UBound(Plates, 2)) = 4
							Plates(1, UBound(Plates, 2)) = PA
							Plates(2, UBound(Plates, 2)) = 1
							Plates(3, UBound(Plates, 2)) = PB
							Plates(4, UBound(Plates, 2)) = PC
							Plates(5, UBound(Plates, 2)) = PD
							Plates(6, UBound(Plates, 2)) = PE
							Plates(7, UBound(Plates, 2)) = PF
							Plates(8, UBound(Plates, 2)) = 0
							nPlate = nPlate + 1
						End If
					Else
						' As with nodes, the first blank line ends the plate list.
						Exit Do
					End If
					nh = nh + 1
				Loop
				ThisFile.Close()
			End If

			If My.Computer.FileSystem.FileExists(MaterialsFile) Then
				ThisFile = My.Computer.FileSystem.OpenTextFileReader(MaterialsFile)
				LogActivity("Materials file opened: " & Trim(MaterialsFile), False, False, False, State.LogTextColour)

				' The first line of the materials file is skipped, and values are then read by
				' position.
				ThisLine = ThisFile.ReadLine
				ThisLine = ThisFile.ReadLine
				Test.IndenterModulus = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.IndenterPoissonsRatio = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				' This overwrites the friction value read from the header file whenever a
				' materials file exists.
				Test.IndenterFriction = Val(ReadRecord(ThisLine, 2, ","))

				ThisLine = ThisFile.ReadLine
				Test.SpecimenElasticModulus = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.SpecimenPoissonsRatio = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.SpecimenYieldStress = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.SpecimenStrainIndex = Val(ReadRecord(ThisLine, 2, ","))

				ThisLine = ThisFile.ReadLine
				Test.FilmElasticModulus = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.FilmPoissonsRatio = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.FilmYieldStress = Val(ReadRecord(ThisLine, 2, ","))
				ThisLine = ThisFile.ReadLine
				Test.FilmStrainIndex = Val(ReadRecord(ThisLine, 2, ","))

				ThisFile.Close()

			End If ' if thisfile.exists(materialsfile)...

			' tidy up
			OpenFEAModelFile = True
		Else
			' State.FEModelFile and the cleared arrays have already been set above, so they remain
			' in place even though loading fails.
			cmdCalculate.Enabled = False
			cmdCreateResult.Enabled = False
			LogActivity("File Open Error. ", False, False, False, Color.Red)

			OpenFEAModelFile = False
		End If

	End Function

End Class
