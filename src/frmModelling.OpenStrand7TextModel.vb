#Region "Imports"

Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

#End Region

Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

#Region "Open S/T Model File"
	''' <summary>
	''' Loads the fixed-column model file into the node, beam, plate, link and restraint tables and
	''' the test settings. Returns False only when the open fails, as shown by iErr or by the reader not opening.
	''' </summary>
	Private Function OpenSTTModelFile(ByRef FileName As String) As Boolean
        Dim k As Integer, ks As Integer, ls As Integer, lc As Integer, ns As Integer
        Dim messg As String
        Dim Node As Integer, np As Integer, pp As Integer
        Dim ofile As IO.StreamReader
        Dim pn As Integer, N1 As Integer, N2 As Integer, N3 As Integer, N4 As Integer, Th As Integer
        Dim sr As String, ss As String, su As String
        Dim dx As String, dy As String, dz As String, rx As String, ry As String, rz As String
        Dim t1n As Integer, Temperature As Integer
        Dim tline As String
        Dim XCoordinate As Single
        Dim x2 As Single, y2 As Single, YCoordinate As Single
        Dim success As Boolean = False


        XCoordinate = 0 : YCoordinate = 0 : t1n = 0
        ResultsFile = ""
        tline = ""

        gblProcessCancelled = False

        ' The caption shows the new file even if it cannot be opened.
        State.FEModelFile = FileName           'note: this includes path
        UpdateWindowCaptions()

        ' The previous model is cleared before the open is attempted, so a failed open still
        ' leaves the arrays empty.
        InitialiseArrays(True, True, True, True, True)     'Nodes, Links, Freedoms, Beams, Plates

        ofile = Nothing
        Try
            ofile = My.Computer.FileSystem.OpenTextFileReader(State.FEModelFile)
        Catch
        End Try
        If iErr = 0 AndAlso ofile IsNot Nothing Then                                        'OK
            Try
            messg = "Model file opened: " & Trim(State.FEModelFile)
            LogActivity(messg, False, False, False, State.LogTextColour)

            ' These keep the details held before this file is read, because the MODEL IN card may
            ' overwrite the Test fields.
            ModelString = Test.DetailTitle
            ProjectString = Test.DetailProject
            ReferenceString = Test.DetailSpecimenReference
            AuthorString = Test.DetailOperator


            tline = ofile.ReadLine          'Read first line

            ' A file without this header line loads nothing, but the function still returns True.
            If Mid(tline, 1, 10) = "/ ________" Then
                Do While Not ofile.EndOfStream
                    tline = ofile.ReadLine      'read groups into tline variable
                    ' Each card is recognised by its first 10 characters, and each Case must read
                    ' exactly the lines its card holds, or the next card header is missed. Lines
                    ' that match no Case are skipped.
                    Select Case Mid(tline, 1, 10)

                        Case "/ ________"
                            'Do nothing (unnecessary lines)
                        Case "/ STRAND7 "
                            '   Should be at end of file now

                        Case "/ MODEL IN"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            ' The name test is case-insensitive. Only a file whose base name is
                            ' DEFAULT takes its maximum load from the acquisition and keeps the
                            ' existing test details.
                            If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then   'OK, this is an actual experimental test file
                                tline = ofile.ReadLine      'read line

                                ' Mid from column 26 with length Len - 26 drops the last
                                ' character. For example, a 40-character line yields columns
                                ' 26-39. Lines must be at least 26 characters long.
                                Test.DetailTitle = Trim(Mid(tline, 26, Len(tline) - 26))
                                tline = ofile.ReadLine
                                Test.DetailProject = Trim(Mid(tline, 26, Len(tline) - 26))
                                tline = ofile.ReadLine
                                Test.DetailOperator = Trim(Mid(tline, 26, Len(tline) - 26))
                                tline = ofile.ReadLine
                                ReferenceString = Trim(Mid(tline, 26, Len(tline) - 26))
                                tline = ofile.ReadLine
                                ' The reference line is a ";"-separated record. Fields 1-4 are the
                                ' specimen reference, probe type, indenter angle and film
                                ' thickness. Fields 5-6 are the extents, 9-11 the residual stress,
                                ' script file and maximum load, and 12-14 the friction and
                                ' load-case settings.
                                Test.DetailSpecimenReference = ReadRecord(Trim(ReferenceString), 1, ";")
                                Test.FEProbeType = ReadRecord(Trim(ReferenceString), 2, ";")
                                Test.FEIndenterAngle = Val(ReadRecord(Trim(ReferenceString), 3, ";"))
                                Test.FilmThickness = Val(ReadRecord(Trim(ReferenceString), 4, ";"))
                            Else                            'Default file, most data dervived from acquisition, except rExtent, zExtent
                                tline = ofile.ReadLine      'read line
                                tline = ofile.ReadLine      'read line
                                tline = ofile.ReadLine      'read line
                                tline = ofile.ReadLine      'read line

                                ReferenceString = Trim(Mid(tline, 26, Len(tline) - 26))
                                tline = ofile.ReadLine      'read line
                            End If
                            rExtent = Val(ReadRecord(Trim(ReferenceString), 5, ";"))
                            zExtent = Val(ReadRecord(Trim(ReferenceString), 6, ";"))
                            If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then   'OK, this is an actual experimental test file
                                Test.FilmResidualStress = Val(ReadRecord(Trim(ReferenceString), 9, ";"))
                                Test.FEScriptFile = ReadRecord(Trim(ReferenceString), 10, ";")
                                Test.FEMaxLoad = Val(ReadRecord(Trim(ReferenceString), 11, ";"))
                            Else
                                Test.FEMaxLoad = Test.AcquisitionMaximum
                            End If

                            Test.IndenterFriction = Val(ReadRecord(Trim(ReferenceString), 12, ";"))
                            NumberOfLoadCases = Val(ReadRecord(Trim(ReferenceString), 13, ";"))
                            LoadCaseMaximum = Val(ReadRecord(Trim(ReferenceString), 14, ";"))

                            PresentFilmThickness = Test.FilmThickness
                            PresentrExtent = rExtent
                            PresentzExtent = zExtent    'surface chosen

                        Case "/ GROUP DE"               '"/ GROUP DEFINITION CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line

                        Case "/ FREEDOM "               '"/ FREEDOM CASE CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line

                        Case "/ LOAD CAS"               '"/ LOAD CASE CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line

                        Case "/ COORDINA"               '"/ COORDINATE SYSTEM CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line

                        Case "/ NODE COO"               '   "/ NODE COORDINATES"
                            tline = ofile.ReadLine      'read line

                            nNode = 0
                            Do While True
                                tline = ofile.ReadLine      'read line
                                ' This blank line ends the table. At end of file ReadLine returns
                                ' Nothing, which VB string comparison treats as equal to "", so a
                                ' table that runs to end of file also stops here.
                                If tline = "" Then Exit Do
                                ' Mid returns "" for columns past the end of a short line, and
                                ' Val("") is 0. Val also stops at the first non-numeric character
                                ' and always uses "." as the decimal point.
                                Node = Val(Mid(tline, 22, 8))
                                XCoordinate = Val(Mid(tline, 30, 24))
                                YCoordinate = Val(Mid(tline, 56, 23))

                                ' The sign of zExtent picks which half of the model is kept. A
                                ' negative zExtent keeps nodes with Y <= 0, a positive one keeps Y
                                ' >= 0, and zero keeps none. Nodes on Y = 0 are kept either way.
                                ' zExtent comes from the MODEL IN card, so that card must come
                                ' before this one.
                                If YCoordinate <= 0 And zExtent < 0 Or YCoordinate >= 0 And zExtent > 0 Then
                                    ' ReDim Preserve can only grow the last dimension. That is why
                                    ' every table is laid out as (field, entry) and grows one
                                    ' entry per line read.
                                    ReDim Preserve Nodes(2, UBound(Nodes, 2) + 1)

                                    Nodes(0, UBound(Nodes, 2)) = Node         'increase array
                                    Nodes(1, UBound(Nodes, 2)) = XCoordinate
                                    Nodes(2, UBound(Nodes, 2)) = YCoordinate


                                    nNode = nNode + 1
                                End If
                            Loop
                            MaxNodeNumber = 0
                            ' Index 0 is not scanned. Entries are appended after the existing
                            ' upper bound, so data read from the file starts at index 1.
                            For np = 1 To UBound(Nodes, 2)
                                If Nodes(0, np) > MaxNodeNumber Then MaxNodeNumber = Nodes(0, np)
                            Next np
                            LogActivity("Total Nodes after reading:" & Str(UBound(Nodes, 2) + 1), False, False, False, State.LogTextColour)

                        Case "/ BEAM ELE"             ' "/ BEAM ELEMENT CARD"

                            BeamNumber = 0 : nBeam = 0
                            tline = ofile.ReadLine      'read line

                            Do While True
                                tline = ofile.ReadLine      'read line
                                If tline = "" Then Exit Do          'dirty hack to avoid extra lines at end of file

                                BeamNumber = Val(Mid(tline, 22, 8))

                                x2 = Val(Mid(tline, 46, 8))
                                y2 = Val(Mid(tline, 54, 8))

                                ReDim Preserve Beams(4, UBound(Beams, 2) + 1)

                                Beams(0, UBound(Beams, 2)) = BeamNumber         'increase array
                                Beams(1, UBound(Beams, 2)) = 1
                                Beams(2, UBound(Beams, 2)) = 1
                                Beams(3, UBound(Beams, 2)) = x2
                                Beams(4, UBound(Beams, 2)) = y2

                                nBeam = nBeam + 1
                            Loop
                            LogActivity("Total Beams after reading:" & Str(UBound(Beams, 2)), False, False, False, State.LogTextColour)

                        Case "/ PLATE EL"                       '   "/ PLATE ELEMENT CARD"
                            pn = 0 : nPlate = 0
                            tline = ofile.ReadLine      'read first line
                            Do While True
                                tline = ofile.ReadLine      'read line
                                If tline = "" Then Exit Do

                                pn = Val(Mid(tline, 22, 8))
                                N1 = Val(Mid(tline, 39, 8))
                                N2 = Val(Mid(tline, 47, 8))
                                N3 = Val(Mid(tline, 55, 7))
                                N4 = Val(Mid(tline, 65, 5))
                                Th = Val(Mid(tline, 72, 6))

                                ReDim Preserve Plates(8, UBound(Plates, 2) + 1)

                                ' Fields 0 and 2 are the same for every plate. Field 8 starts at 0
                                ' and is filled from the PLATE LO card.
                                Plates(0, UBound(Plates, 2)) = 4        'ilimpl
                                Plates(1, UBound(Plates, 2)) = pn
                                Plates(2, UBound(Plates, 2)) = 1        'ilstf
                                Plates(3, UBound(Plates, 2)) = N1
                                Plates(4, UBound(Plates, 2)) = N2
                                Plates(5, UBound(Plates, 2)) = N3
                                Plates(6, UBound(Plates, 2)) = N4
                                Plates(7, UBound(Plates, 2)) = Th
                                Plates(8, UBound(Plates, 2)) = 0        'ilload

                                nPlate = nPlate + 1
                            Loop
                            LogActivity("Total plates after reading:" & Str(UBound(Plates, 2)), False, False, False, State.LogTextColour)
                        Case "/ PLATE LO"
                            pn = 0
                            tline = ofile.ReadLine      'read first line
                            Do While True
                                tline = ofile.ReadLine      'read line
                                If tline = "" Then Exit Do

                                ' A temperature is applied to every plate with a matching number
                                ' and is ignored when none matches. The PLATE EL card must
                                ' therefore come first.
                                pn = Val(Mid(tline, 22, 8))
                                Temperature = Val(Mid(tline, 37, 7))

                                For pp = 1 To UBound(Plates, 2)
                                    If Plates(1, pp) = pn Then Plates(8, pp) = Temperature
                                Next pp
                            Loop


                        Case "/ MASTER-S"               '   "/ MASTER-SLAVE CONSTRAINT CARD"
                            LinkNumber = 0

                            tline = ofile.ReadLine      'read first line
                            nLink = 0
                            Do While True
                                tline = ofile.ReadLine      'read line
                                If tline = "" Then Exit Do

                                LinkNumber = Val(Mid(tline, 22, 8))
                                ks = Val(Mid(tline, 30, 8))
                                ls = Val(Mid(tline, 47, 8))
                                sr = Mid(tline, 60, 3)
                                ss = Mid(tline, 64, 3)
                                su = Mid(tline, 68, 3)

                                ReDim Preserve Links(6, UBound(Links, 2) + 1)

                                ' Field 0 and field 3 are the same for every link. The last three
                                ' fields are 1 only when the column text equals the direction tag
                                ' exactly, and 0 otherwise.
                                Links(0, UBound(Links, 2)) = 4                  ' mast same for all masters
                                Links(1, UBound(Links, 2)) = ks
                                Links(2, UBound(Links, 2)) = ls

                                Links(3, UBound(Links, 2)) = 1

                                If sr = "+DX" Then Links(4, UBound(Links, 2)) = 1 Else Links(4, UBound(Links, 2)) = 0
                                If ss = "+DY" Then Links(5, UBound(Links, 2)) = 1 Else Links(5, UBound(Links, 2)) = 0
                                If su = "+DZ" Then Links(6, UBound(Links, 2)) = 1 Else Links(6, UBound(Links, 2)) = 0

                                nLink = nLink + 1
                            Loop
                            LogActivity("Total links after reading:" & Str(UBound(Links, 2)), False, False, False, State.LogTextColour)

                        Case "/ NODE RES"               '   "/ NODAL RESTRAINT CARD"
                            k = 0 : nFreedom = 0    'count number of restraint entries
                            tline = ofile.ReadLine      'read first line
                            Do While True
                                tline = ofile.ReadLine      'read line
                                If tline = "" Then Exit Do  'dirty hack to avoid extra lines at end of file

                                k = Val(Mid(tline, 22, 8))
                                ns = Val(Mid(tline, 30, 8))
                                lc = Val(Mid(tline, 39, 7))

                                dx = Mid(tline, 53, 2)
                                dy = Mid(tline, 57, 2)
                                dz = Mid(tline, 61, 2)
                                rx = Mid(tline, 65, 2)
                                ry = Mid(tline, 69, 2)
                                rz = Mid(tline, 73, 2)

                                ReDim Preserve Freedoms(8, UBound(Freedoms, 2) + 1)

                                Freedoms(0, UBound(Freedoms, 2)) = k
                                Freedoms(1, UBound(Freedoms, 2)) = ns
                                Freedoms(2, UBound(Freedoms, 2)) = lc
                                ' Each restraint flag is 1 only when its two-character column
                                ' holds the direction name, and 0 otherwise.
                                If dx = "DX" Then Freedoms(3, UBound(Freedoms, 2)) = 1 Else Freedoms(3, UBound(Freedoms, 2)) = 0
                                If dy = "DY" Then Freedoms(4, UBound(Freedoms, 2)) = 1 Else Freedoms(4, UBound(Freedoms, 2)) = 0
                                If dz = "DZ" Then Freedoms(5, UBound(Freedoms, 2)) = 1 Else Freedoms(5, UBound(Freedoms, 2)) = 0
                                If rx = "RX" Then Freedoms(6, UBound(Freedoms, 2)) = 1 Else Freedoms(6, UBound(Freedoms, 2)) = 0
                                If ry = "RY" Then Freedoms(7, UBound(Freedoms, 2)) = 1 Else Freedoms(7, UBound(Freedoms, 2)) = 0
                                If rz = "RZ" Then Freedoms(8, UBound(Freedoms, 2)) = 1 Else Freedoms(8, UBound(Freedoms, 2)) = 0

                                nFreedom = nFreedom + 1
                            Loop
                            LogActivity("Total restraints after reading:" & Str(UBound(Freedoms, 2)), False, False, False, State.LogTextColour)

                        Case "/ NODE FOR"               '   "/ NODAL FORCE CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            t1n = Val(Mid(tline, 26, 4))
                            ' The sign factor is -1 when zExtent is positive and +1 when it is
                            ' negative. For example, a file value of 50 with zExtent = 3 gives
                            ' IndenterLoad = -50. zExtent must be non-zero here.
                            IndenterLoad = Val(Mid(tline, 67, 20)) * -zExtent / Abs(zExtent)
                            tline = ofile.ReadLine      'read line

                        Case "/ BEAM PRO"               '   "/ BEAM PROPERTY CARD"
                            tline = ofile.ReadLine      'read line

                        ' Values are taken at fixed line offsets. The indenter, specimen and film
                        ' material blocks come in that order, each giving modulus then Poisson's
                        ' ratio in columns 26-46.
                        Case "/ PLATE PR"               '   "/ PLATE PROPERTY CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            Test.IndenterModulus = Val(Mid(tline, 26, 21))
                            tline = ofile.ReadLine      'read line
                            Test.IndenterPoissonsRatio = Val(Mid(tline, 26, 21))
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            Test.SpecimenElasticModulus = Val(Mid(tline, 26, 21))
                            tline = ofile.ReadLine      'read line
                            Test.SpecimenPoissonsRatio = Val(Mid(tline, 26, 21))
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            Test.FilmElasticModulus = Val(Mid(tline, 26, 21))
                            tline = ofile.ReadLine      'read line
                            Test.FilmPoissonsRatio = Val(Mid(tline, 26, 21))
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line

                        Case "/ STRESS-S"               '   "/ STRESS-STRAIN TABLE CARD"
                            tline = ofile.ReadLine      'read line
                            tline = ofile.ReadLine      'read line

                            ' A table whose type column reads "2" is the film table, and one
                            ' reading "1" is the specimen table. The film branch ends on the line
                            ' after the blank one that closes its table, which is tested again
                            ' below. This lets a specimen table that follows be read in the same
                            ' pass.
                            If Mid(tline, 29, 1) = "2" Then            'fetch coefficient of plasticity if present (other 1 = coefficient of elasticity
                                ' These are cleared even for a default file. The specimen values
                                ' below are left as they were in that case.
                                Test.FilmYieldStress = 0
                                Test.FilmStrainIndex = 0
                                tline = ofile.ReadLine      'read line
                                tline = ofile.ReadLine      'read line
                                ' Like the specimen table below, the film table holds strain in
                                ' columns 7-26 and stress in 33-64.
                                FilmStrain1 = Val(Mid(tline, 7, 20))
                                FilmStress1 = Val(Mid(tline, 33, 32))
                                tline = ofile.ReadLine      'read line
                                FilmStrain2 = Val(Mid(tline, 7, 20))
                                FilmStress2 = Val(Mid(tline, 33, 32))
                                If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then   'OK, this is an actual experimental test file
                                    If FilmStrain1 <> 0 Then
                                        ' The modulus is the slope to the first point, and the
                                        ' strain index is the slope between the two points. For
                                        ' example, (200, 0.001) and (300, 0.011) give a modulus of
                                        ' 200000 and an index of 10000. This overwrites the film
                                        ' modulus read from the PLATE PR card, so the result
                                        ' depends on card order.
                                        Test.FilmElasticModulus = FilmStress1 / FilmStrain1
                                        Test.FilmYieldStress = FilmStress1
                                    Else
                                        Test.FilmElasticModulus = 0 : Test.FilmYieldStress = 0
                                    End If
                                    If FilmStress2 <> FilmStress1 Then
                                        If FilmStrain2 <> FilmStrain1 Then Test.FilmStrainIndex = (FilmStress2 - FilmStress1) / (FilmStrain2 - FilmStrain1)
                                    End If
                                End If
                                tline = ofile.ReadLine      'read line
                                tline = ofile.ReadLine      'read line
                            End If

                            If Mid(tline, 29, 1) = "1" Then
                                tline = ofile.ReadLine      'read line
                                tline = ofile.ReadLine      'read line
                                SpecimenStrain1 = Val(Mid(tline, 7, 20))
                                SpecimenStress1 = Val(Mid(tline, 33, 32))

                                tline = ofile.ReadLine      'read line
                                SpecimenStrain2 = Val(Mid(tline, 7, 20))
                                SpecimenStress2 = Val(Mid(tline, 33, 32))

                                If UCase(GetBaseName(FileName, ".")) <> "DEFAULT" Then   'OK, this is an actual experimental test file
                                    If SpecimenStrain1 <> 0 Then
                                        Test.SpecimenElasticModulus = SpecimenStress1 / SpecimenStrain1
                                        Test.SpecimenYieldStress = SpecimenStress1
                                    Else
                                        Test.SpecimenElasticModulus = 0 : Test.SpecimenYieldStress = 0
                                    End If
                                    If SpecimenStress2 <> SpecimenStress1 Then
                                        If SpecimenStrain2 <> SpecimenStrain1 Then Test.SpecimenStrainIndex = (SpecimenStress2 - SpecimenStress1) / (SpecimenStrain2 - SpecimenStrain1)
                                    End If
                                End If
                                tline = ofile.ReadLine      'read line
                            End If

                        Case "/ NON-LINE" 'do nothing with this data
                        Case "Friction" 'do nothing with this data - use model file for this
                        Case "Solver" 'do nothing with this data


                    End Select
                Loop
            End If

            Finally
                ofile.Close()
                ofile = Nothing
            End Try

            success = True              'signal OK
        Else                                    'Open failed
            ' Calculation stays disabled until a model file opens.
            cmdCalculate.Enabled = False
            cmdCreateResult.Enabled = False
            messg = "File Open Error. "
            LogActivity(messg, False, False, False, Color.Red)
            success = False             'signal not OK
        End If
        Return success
    End Function

#End Region
End Class
