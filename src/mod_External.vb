' Turns a comma-separated data file into Surfer contour maps and worksheet columns into Grapher
' line plots. It drives both programs through late-bound COM automation, which is why Option
' Strict is Off. Each function starts its application, builds the output, saves it and shuts the
' application down. Problems are appended to the caller's ResultString or shown through
' DisplayMessage, and Verbose controls whether outcomes are announced. The two functions share no
' state.
Option Strict Off
Option Explicit On

Module mod_External


    ''' <summary>
    ''' Makes one grid and one contour map for each value column after the first two header fields,
    ''' tiles all the maps on one Surfer page, and saves that page as a single .srf file. Returns
    ''' True only when that save succeeds.
    ''' </summary>
    Function CreateMap(ByRef FileName As String, ByRef FileType As String, ByRef GridType As String, ByRef rStart As Single, ByRef rSpacing As Single, ByRef rLimit As Single, ByRef zStart As Single, ByRef zSpacing As Single, ByRef zLimit As Single, ByRef IndenterType As String, ByRef ResultString As String, ByRef IncludeLevelFile As String, ByRef Verbose As Boolean) As Boolean
        ' Any COM or file error jumps to ErrHandler, where CreateMap keeps its default of False.
        On Error GoTo ErrHandler

        'Function creates a Surfer map file from the data file.
        Dim MapUp As Integer
        Dim MapFullFileName As String
        Dim ColorSpectrum As Integer
        Dim OK As Boolean
        Dim GridFullFileName As String
        Dim EPLine As String
        Dim StandardFullFileName As String
        Dim LevelFile As Boolean
        Dim Counter As Integer
        Dim TickFontname As String
        Dim gathertickstring As Integer
        Dim AxisBorder As Integer
        Dim DistInInches As Single
        Dim LimitInInches As Single
        Dim rTop As Single, rBottom As Single
        Dim zLeft As Single, zRight As Single
        Dim Scalex As Single, Scaley As Single
        Dim TotEp As Integer
        Dim Pos2, TFStatus As String
        Dim NumEp As Integer
        Dim na As Object

        GridFullFileName = ""
        MapFullFileName = ""
        Pos2 = ""
        StandardFullFileName = ""
        NumEp = 0
        StandardFullFileName = ""
        LevelFile = False
        OK = False
        Counter = 0

        ' Every Surfer call below goes through this late-bound object, so argument errors only
        ' appear at run time.
        na = CreateObject("Surfer.App")
        ' Scalex and Scaley are the running page offsets for placing each new map. Because
        ' gathertickstring is fixed at 1, the tiling branch below is always the one taken.
        Scaley = 1
        Scalex = 10
        gathertickstring = 1
        MapUp = 0
        ColorSpectrum = 2
        AxisBorder = 1
        TickFontname = "1"
        LimitInInches = 2.5
        DistInInches = 2.5

        na.FileNew()
        ' Redrawing stays off while the maps are built and is turned back on after the loop.
        na.ViewAutoRedraw(0)

        'read first line of the data file to see how many columns there are

        With My.Computer.FileSystem.OpenTextFileReader(FileName)
            ' Only the header line is read here. Surfer reads the whole file itself during
            ' gridding.
            EPLine = .ReadLine
            .Close()
        End With

        ' For example, the header "x,z,a,b" has three commas, so TotEp is 2 and the loop makes
        ' maps for columns a and b.
        TotEp = CountChar(EPLine, ",") - 1

        ' The first two header fields become the axis titles and appear in every map's title.
        Dim xh As String = ReadRecord((EPLine), 1, ",")
        Dim xz As String = ReadRecord((EPLine), 2, ",")

        For NumEp = 1 To TotEp
            If FileType = "C" Then
                ' FileName must end in a four-character extension, so "data.csv" gives
                ' "data_1.grd", "data_2.grd"... one grid per column, and "data.srf", which holds
                ' all the maps and is saved after the loop.
                GridFullFileName = Mid$(FileName, 1, Len(FileName) - 4) & "_" & NumEp & ".grd"
                MapFullFileName = Mid$(FileName, 1, Len(FileName) - 4) & ".srf"
            Else
                ' Other file types get the same grid and map names as type "C".
                GridFullFileName = Mid$(FileName, 1, Len(FileName) - 4) & "_" & NumEp & ".grd"
                MapFullFileName = Mid$(FileName, 1, Len(FileName) - 4) & ".srf"
            End If

            'Get the ep column label
            TFStatus = ReadRecord((EPLine), NumEp + 2, ",")

            ' The title also names the map object: it is passed to MapContour and later used with
            ' Select to pick the map again.
            Pos2 = "(" & xh & "," & xz & ") vs " & TFStatus

            ' Ordering the bounds lets the start and limit be given either way round. For example,
            ' rStart 10 and rLimit 0 give rTop 0 and rBottom 10.
            rTop = Minimum(rStart, rLimit)
            rBottom = Maximum(rStart, rLimit)
            zLeft = Minimum(zStart, zLimit)
            zRight = Maximum(zStart, zLimit)

            ShowProgress(0, 0, 100, 0, 0, "Creating grid file.", "Creating grid file. Please wait... ", "", False)

            ' Spacing is automatic only when both spacings are zero, and then 100, 100 goes in the
            ' count slots. If only one spacing is zero, the else branch passes that zero spacing
            ' on unchanged.
            If zSpacing = 0 And rSpacing = 0 Then 'Auto
                If na.GridData(FileName, 0, 1, NumEp + 1, rTop, rBottom, zLeft, zRight, , , 100, 100, GridType, GridFullFileName, , , , , , , , , , , , , , , , 1) <> 0 Then 'grid file created successfully
                    OK = True
                Else
                    ResultString = ResultString & "Error creating grid file." & vbCrLf
                End If
            Else
                ' Math.Abs lets negative spacings be used.
                If na.GridData(FileName, 0, 1, NumEp + 1, rTop, rBottom, zLeft, zRight, Math.Abs(rSpacing), Math.Abs(zSpacing), , , GridType, GridFullFileName, , , , , , , , , , , , , , , , 1) <> 0 Then 'grid file created successfully
                    OK = True
                Else
                    ResultString = ResultString & "Error creating grid file." & vbCrLf
                End If
            End If


            ' A failed grid leads to Exit For below, so the maps already made are still saved.
            If OK Then 'create a map file

                'use a standard level file only if one is specified
                If Trim$(IncludeLevelFile) <> "" Then
                    Select Case FileType
                        Case "C"
                            ' For example, IncludeLevelFile "Std", label "a" and IndenterType "X"
                            ' give AppDir\Surfer\StdMaX.LVL. Type "C" uses "M", while "T" and "I"
                            ' use "J".
                            StandardFullFileName = My.Application.Info.DirectoryPath & "\Surfer\" & Trim$(IncludeLevelFile) & "M" & TFStatus & IndenterType & ".LVL"
                        Case "T", "I"
                            StandardFullFileName = My.Application.Info.DirectoryPath & "\Surfer\" & Trim$(IncludeLevelFile) & "J" & TFStatus & IndenterType & ".LVL"
                        Case Else
                            StandardFullFileName = ""
                    End Select
                    ' A missing level file is reported, and the contour is then drawn with default
                    ' levels.
                    If Not My.Computer.FileSystem.FileExists(StandardFullFileName) Then
                        ResultString = ResultString & "Standard level file: " & My.Computer.FileSystem.GetName(StandardFullFileName) & " not found." & vbCrLf
                        StandardFullFileName = ""
                    End If
                Else
                    StandardFullFileName = ""
                End If

                LevelFile = False

                ShowProgress(0, 0, 0, 0, 0, "Creating map file.", "Creating Map file. Please wait... ", "", False)
                If StandardFullFileName = "" Then
                    If na.MapContour(GridFullFileName, MapUp, , , , , 0, 3, , , , ColorSpectrum, , , , , , , , , Pos2) <> 0 Then 'map file created successfully
                        LevelFile = True
                    Else
                        ResultString = ResultString & "Error creating map file." & vbCrLf
                    End If
                Else
                    If na.MapContour(GridFullFileName, MapUp, , , , StandardFullFileName, 0, 3, , , , ColorSpectrum, , , , , , , , , Pos2) <> 0 Then 'map file created successfully
                        LevelFile = True
                    Else
                        ResultString = ResultString & "Error creating map file." & vbCrLf
                    End If
                End If

                If LevelFile Then 'create map template and save a map file

                    na.Select(Pos2)


                    na.MapShowAxis("Left Axis", 1)

                    na.MapShowAxis("Right Axis", 1)

                    na.MapShowAxis("Top Axis", 1)

                    na.MapShowAxis("Bottom Axis", 1)


                    na.MapAxisGridLines("Left Axis", AxisBorder, , , , 0)

                    na.MapAxisGridLines("Top Axis", AxisBorder, , , , 0)

                    na.MapAxisGridLines("Bottom Axis", 0)
                    na.MapAxisGridLines("Right Axis", 0)

                    ' Each axis gets four tick intervals across its range. For example, zLeft 0
                    ' and zRight 20 give a tick spacing of 5.
                    na.MapAxisScale("Left Axis", 0, zLeft, zRight, (zRight - zLeft) / 4, zLeft, zRight, rTop)
                    na.MapAxisScale("Top Axis", 0, rTop, rBottom, (rBottom - rTop) / 4, rTop, rBottom, zRight)
                    na.MapAxisScale("Bottom Axis", 0, rTop, rBottom, (rBottom - rTop) / 4, rTop, rBottom, zLeft)
                    na.MapAxisScale("Right Axis", 0, zLeft, zRight, (zRight - zLeft) / 4, zLeft, zRight, rBottom)


                    ' The z title goes on the right axis when rLimit is zero and on the left axis
                    ' otherwise. The block below places the x title on the top or bottom axis in
                    ' the same way, based on zLimit.
                    If rLimit = 0 Then 'Auto

                        na.MapEditAxis("Left Axis", , , , , , , 32, , , , , , , 0.011, 0, , 0.11, 0, 0, , , , , 28, , , , , 1, , 1, , 4)
                        na.MapEditAxis("Right Axis", xz, , , , , , , , , , , , , 0.011, TickFontname, , 0.11, 0, 0, , , , , 28, , , , , 0, , 0, , 4)

                    Else 'user defined depth
                        na.MapEditAxis("Left Axis", xz, , , , , , 32, , , , , , , 0.011, TickFontname, , 0.11, 0, 0, , , , , 28, , , , , 1, , 1, , 4)
                        na.MapEditAxis("Right Axis", , , , , , , , , , , , , , 0.011, 0, , 0.11, 0, 0, , , , , 28, , , , , 0, , 0, , 4)
                    End If

                    If zLimit = 0 Then 'Auto

                        na.MapEditAxis("Top Axis", xh, , , , , , 32, , , , , , , 0.011, TickFontname, , 0.11, 0, 0, , , , , 28, , , , , 1, , 1, , 4)

                        na.MapEditAxis("Bottom Axis", , , , , , , 32, , , , , , , 0.011, 0, , 0.11, 0, 0, , , , , 28, , , , , 0, , 0, , 4)
                    Else 'user defined distance
                        na.MapEditAxis("Top Axis", , , , , , , 32, , , , , , , 0.011, 0, , 0.11, 0, 0, , , , , 28, , , , , 0, , 0, , 4)

                        na.MapEditAxis("Bottom Axis", xh, , , , , , 32, , , , , , , 0.011, TickFontname, , 0.11, 0, 0, , , , , 28, , , , , 1, , 1, , 4)
                    End If
                    na.Deselect()

                    na.Select(Pos2)

                    ' Each map moves Scalex down by 2.5 from 10, giving 7.5, 5.0 and then 2.5. For
                    ' the fourth map, 2.5 minus 2.5 is under 0.5, so Scalex resets to 8.0 and
                    ' Scaley moves from 1 to 3.5, which starts a new row.
                    If gathertickstring = 1 Then
                        If Scalex - LimitInInches < 0.5 Then
                            Scalex = 10.5 - LimitInInches
                            Scaley = Scaley + DistInInches
                        Else
                            Scalex = Scalex - LimitInInches
                        End If
                        na.TransformSel(Scaley, Scalex, LimitInInches, DistInInches)
                    Else
                        na.TransformSel(2, 2, LimitInInches, DistInInches)
                    End If
                    na.TransformSel(Scaley, Scalex, LimitInInches, DistInInches)

                    na.ViewRedraw()
                    Counter = Counter + 1
                Else
                    ' A failed contour returns False right away and skips the save below.
                    Exit Function
                End If
            Else

                Exit For 'there was a problem with the .grd file
            End If
        Next

        na.ViewAutoRedraw(1)

        ShowProgress(0, 0, 0, 0, 0, "", "", "", False)

        ' MapFullFileName is still empty only if TotEp is below 1. In that case Surfer exits with
        ' nothing saved and the result is False.
        If MapFullFileName <> "" Then
            ' A return of zero means the save failed. CreateMap then stays False even when Verbose
            ' is off.
            If na.FileSaveAs(MapFullFileName) = 0 Then
                na.FileExit(1)
                If Verbose Then
                    ResultString = ResultString & "Error creating saving map file." & vbCrLf
                    DisplayMessage("Error saving: " & MapFullFileName, 0, "Attention")
                    CreateMap = False
                End If
            Else
                na.FileClose(1)
                na.FileExit(1)
                If Verbose Then
                    DisplayMessage(MapFullFileName & " saved.", 0, "Attention")
                End If
                CreateMap = True
            End If
        Else
            na.FileExit(1)
        End If

        na = Nothing

        Exit Function

' Clears the progress display and reports a generic Surfer failure. The return value stays False.
ErrHandler:
        ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
        DisplayMessage("An error occurred using Surfer.", 0, "Error")
        na = Nothing

    End Function

    ''' <summary>
    ''' Adds PlotTotal line/symbol plots from WorkSheetFile to graph "G1", sets the axis titles and
    ''' line visibility, and saves the result as GrapherFile.
    ''' </summary>
    Public Function CreateGrapherFile(ByRef WorkSheetFile As String, ByRef GrapherFile As String, ByRef XColumn As Single, ByRef YColumn As Single, ByRef XTitle As String, ByRef YTitle As String, ByRef PlotTotal As Single, ByRef ShowLines As Boolean, ByRef ShowPoints As Short, ByRef ResultString As String, ByRef Verbose As Boolean) As Boolean
        Dim ReturnOK As Boolean
        Dim GrapherApp As Object
        Dim Worksheet As Object

        Dim CurrentPlot As Integer
        ReturnOK = True

        ' Set before CreateObject, so a missing Grapher installation also lands in ErrHandler.
        On Error GoTo ErrHandler
        GrapherApp = CreateObject("Grapher.Application")
        GrapherApp.Visible(1)

        Worksheet = GrapherApp.Documents.Add(0)

        ' When XColumn is 0, every plot uses column 1 for X and consecutive Y columns. Otherwise
        ' YColumn also acts as the stride between plots: with XColumn 1 and YColumn 2, plots use
        ' columns 1,2 then 3,4 then 5,6. If PlotTotal is 0, no plots are created.
        For CurrentPlot = 0 To PlotTotal - 1
            If XColumn = 0 Then
                If Worksheet.CreateLinePlot("G1", "Line/Symbol Plot" & CurrentPlot, WorkSheetFile, , 1, YColumn + CurrentPlot, , , , , , , , , ShowPoints, , 0.15, CurrentPlot, "Black") Then
                End If
            Else
                If Worksheet.CreateLinePlot("G1", "Line/Symbol Plot" & CurrentPlot, WorkSheetFile, , XColumn + CurrentPlot * YColumn, YColumn + CurrentPlot * YColumn, , , , , , , , , ShowPoints, , 0.15, CurrentPlot, "Black") Then
                End If
            End If
        Next

        Worksheet.EditAxis("G1:X Axis 1", , , XTitle)
        Worksheet.EditAxis("G1:Y Axis 1", , , YTitle)

        Worksheet.EditAxisLabels("G1:Y Axis 1", , , , , , , 20)
        Worksheet.EditAxisLabels("G1:X Axis 1", , , , , , , 20)

        If ShowLines Then
            For CurrentPlot = 0 To PlotTotal - 1
                ' The object name must match the one built in CreateLinePlot above, or the call
                ' fails and goes to ErrHandler.
                Worksheet.SetObjectLineProps("G1:Line/Symbol Plot" & CurrentPlot, , "Visible")
            Next CurrentPlot
        Else
            For CurrentPlot = 0 To PlotTotal - 1
                Worksheet.SetObjectLineProps("G1:Line/Symbol Plot" & CurrentPlot, , "Invisible")
            Next CurrentPlot
        End If

        Worksheet.SetObjectLineProps("G1:X Axis 1", , , 0.02)
        Worksheet.SetObjectLineProps("G1:Y Axis 1", , , 0.02)

        Worksheet.SaveAs(GrapherFile)

        GrapherApp.Documents.Close()
        GrapherApp.Quit()
        GrapherApp = Nothing
        If Verbose Then
            DisplayMessage(GrapherFile & " saved.", 0, "Attention")
        End If
        ' This return keeps success from falling through into ErrHandler.
        Return ReturnOK
ErrHandler:
        ' Every failure reports this message, whatever its real cause.
        DisplayMessage("Cannot find Grapher software installed or Grapher error.", 0, "Error")
        Return False
    End Function

End Module
