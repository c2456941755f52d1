' Moves arrays of values between memory and comma-separated text files, and derives directory,
' relative-path, base-name, file-name and extension strings from file names. The read functions
' take their column count, and for three dimensions their layer count, from the upper bounds of
' the array the caller passes in. They then redimension that array to hold one record per
' non-blank line. SaveArray2ToFile and SaveArray3ToFile write the same layouts back, one record
' per line, so their files have the shape the matching reader expects. Read and save errors go to
' ProcessError, whose return value decides whether execution skips the failing statement or
' retries it. DeleteTestDataFile builds numbered file names with GetBaseName and sends them to the
' recycle bin after an optional confirmation.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Partial Module mod_FileIO

    '********************************************************************************
    'ReadArray2FromFile - read data into a 2-dimensional array of objects
    'ReadFile - input,specifies which file to read the array from
    'ArrayName - output/input, is the 2-dimensional array that will contain the data written to the file
    'Verbose - input,when true, will display error messages, when false will not
    '********************************************************************************
    Function ReadArray2FromFile(ByRef ArrayName(,) As Object, ByRef ReadFile As String, ByRef Verbose As Boolean) As Boolean

        ' The caller must pass an array already dimensioned so that UBound of its first dimension
        ' gives the highest field index; that value survives every ReDim below, while the second
        ' dimension is rebuilt from the file. Each non-blank line becomes one record whose
        ' comma-separated fields fill ArrayName(0..VariableCount, record), numeric fields as
        ' Single and others as strings. Blank lines are skipped and do not use up a record index.
        Dim DisplayString As String
        Dim FileDetails As IO.FileInfo
        Dim FileSize As Single
        Dim FromFileRecord As String
        Dim j As Integer
        Dim nR As Integer
        ReadArray2FromFile = False
        On Error GoTo ErrorHandler
        Dim ReturnString As String
        Dim VariableCount As Short = UBound(ArrayName, 1)
        Dim i As Integer = 1
        Dim nV As Integer = 1
        ReturnString = My.Computer.FileSystem.CurrentDirectory
        If ReadFile <> "" Then
            If My.Computer.FileSystem.FileExists(ReadFile) Then
                FileDetails = My.Computer.FileSystem.GetFileInfo(ReadFile)
                FileSize = FileDetails.Length  'size of file in bytes
                'if the file has no contents then display error
                If FileSize <> 0 Then
                    Dim fh As StreamReader = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
                    i = 0
                    nR = 0
                    ' Starts with room for one record; the first non-blank line fills index 0
                    ' without growing the array, because nR is still 0 at that point.
                    ReDim ArrayName(VariableCount, 0)
                    ReadArray2FromFile = True
                    'read the source file
                    Do While Not fh.EndOfStream
                        FromFileRecord = fh.ReadLine
                        ' DisplayString is a String that holds a field position; with Option
                        ' Strict Off it converts to and from a number, so resetting it to 1 makes
                        ' ReadRecord start from the first field of each line.
                        DisplayString = 1
                        If Len(FromFileRecord) Then 'if not a blank line
                            'increment the record counter
                            If nR > 0 Then
                                i = i + 1
                                ' ReDim Preserve can only change the last dimension, which is why
                                ' records sit in the second index. With VariableCount 2 and the
                                ' lines "a,1,2" and "b,3,4", the first line fills (0..2,0) with
                                ' "a",1,2 and the second grows the upper bound to 1 and fills
                                ' (0..2,1) with "b",3,4.
                                ReDim Preserve ArrayName(VariableCount, i)
                            End If
                            For j = 0 To VariableCount
                                ReturnString = ReadRecord(FromFileRecord, DisplayString, ",")
                                DisplayString = DisplayString + 1
                                ' IsNumeric decides the stored type: "3.5" is stored as the Single
                                ' 3.5 through Val, while text such as "abc" stays a string.
                                If Not IsNumeric(ReturnString) Then
                                    ArrayName(j, i) = ReturnString
                                Else
                                    ArrayName(j, i) = CSng(Val(ReturnString))
                                End If
                            Next j
                            'increment the field counter
                            nR = nR + 1
                        End If
                    Loop
                    ' After the loop, UBound(ArrayName, 2) and i both equal the number of
                    ' non-blank lines minus one.
                    fh.Close()
                    fh = Nothing
                    'return the default cursor
                    If i > 100 Then Cursor.Current = Cursors.Default
                Else
                    ' Every failure path returns False and leaves ArrayName with one empty record
                    ' at index 0 while keeping the field count.
                    ReadArray2FromFile = False
                    If Verbose = True Then
                        DisplayMessage("File is empty", 0, "Attention")
                    End If
                    ReDim ArrayName(VariableCount, 0)
                End If
            Else
                ReadArray2FromFile = False
                If Verbose = True Then
                    DisplayMessage("File not found: " + ReadFile, 0, "Attention")
                End If
                ReDim ArrayName(VariableCount, 0)
            End If
        Else
            If Verbose = True Then
                'display a message
                DisplayMessage("No filename specified", 0, "Attention")
            End If
            ReadArray2FromFile = False
            ReDim ArrayName(VariableCount, 0)
            ' Only the no-name path clears ReadFile for the caller here.
            ReadFile = ""
        End If
        Exit Function
ErrorHandler:
        ' A ProcessError result of 5 skips the failing statement and carries on with the next one.
        ' Any other result runs the failing statement again, so the step repeats until it succeeds
        ' or ProcessError returns 5.
        If ProcessError(Err.Number, Err.Description, Err.Source, "reading file") = 5 Then
            Resume Next
        End If
        Resume
    End Function
    '********************************************************************************
    'ReadArray3FromFile - read data into a 3-dimensional array of objects
    'ReadFile - input,specifies which file to read the array from
    'ArrayName - output, is the 3-dimensional array that will contain the data written to the file
    'Verbose - input,when true, will display error messages, when false will not
    '********************************************************************************
    Function ReadArray3FromFile(ByRef ArrayName As Object, ByRef ReadFile As String, ByRef Verbose As Boolean) As Boolean

        ' Sizes the record dimension by counting lines in a first pass, then reads the file again
        ' to fill a three-index array whose first and third upper bounds come from the array
        ' passed in. Each line holds all layers of one record, layer by layer, so a line needs
        ' (LayerCount+1)*(VariableCount+1) fields.
        Dim DisplayString As String
        Dim FileDetails As IO.FileInfo
        Dim FileSize As Single
        Dim FromFileRecord As String
        Dim nF As Integer
        Dim nR As Single
        Dim nL As Integer
        ReadArray3FromFile = False
        On Error GoTo ErrorHandler
        Dim ReturnString As String
        Dim VariableCount As Short = 1
        Dim FieldCount As Integer = 1
        Dim LayerCount As Integer = 1
        VariableCount = UBound(ArrayName, 1)
        LayerCount = UBound(ArrayName, 3)
        If ReadFile <> "" Then
            If My.Computer.FileSystem.FileExists(ReadFile) Then
                FileDetails = My.Computer.FileSystem.GetFileInfo(ReadFile)
                FileSize = FileDetails.Length  'size of file in bytes
                'if the file has no contents then display error
                If FileSize <> 0 Then
                    Dim fh As StreamReader = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
                    ReadArray3FromFile = True
                    'get the number of records in the source datafile
                    FieldCount = 0
                    Do While Not fh.EndOfStream
                        FromFileRecord = fh.ReadLine
                        If Len(FromFileRecord) Then 'if not a blank line
                            'increment the record counter
                            FieldCount = FieldCount + 1
                        End If
                    Loop
                    ' Turns the count into an upper bound: 5 non-blank lines give FieldCount 4, so
                    ' records 0 to 4.
                    FieldCount = FieldCount - 1
                    fh.Close()
                    fh = Nothing
                    'if more than 100 records then display a waiting cursor
                    If FieldCount > 100 Then Cursor.Current = Cursors.WaitCursor
                    'reopen the source file
                    fh = My.Computer.FileSystem.OpenTextFileReader(ReadFile)
                    ' ReDim without Preserve discards the contents the caller passed in; only its
                    ' first and third upper bounds, read at the start, are kept.
                    ReDim ArrayName(VariableCount, FieldCount, LayerCount)
                    'read the source file
                    For nR = 0 To FieldCount
                        FromFileRecord = fh.ReadLine
                        ' Skips blank lines so that each pass of nR uses exactly one non-blank
                        ' line, matching the count from the first pass.
                        Do While Len(FromFileRecord) = 0 And Not fh.EndOfStream
                            FromFileRecord = fh.ReadLine
                        Loop
                        DisplayString = 1
                        If Len(FromFileRecord) Then 'if not a blank line
                            ' Fields within a line run layer by layer. With VariableCount 1 and
                            ' LayerCount 1, the line "1,2,3,4" fills (0,r,0)=1, (1,r,0)=2,
                            ' (0,r,1)=3 and (1,r,1)=4, because the field position in DisplayString
                            ' keeps counting across layers.
                            For nL = 0 To LayerCount
                                For nF = 0 To VariableCount
                                    ReturnString = ReadRecord(FromFileRecord, DisplayString, ",")
                                    DisplayString = DisplayString + 1
                                    If Not IsNumeric(ReturnString) Then
                                        ArrayName(nF, nR, nL) = ReturnString
                                    Else
                                        ArrayName(nF, nR, nL) = CSng(Val(ReturnString))
                                    End If
                                Next nF
                            Next nL
                        End If
                    Next nR
                    fh.Close()
                    fh = Nothing
                    'return the default cursor
                    If FieldCount > 100 Then Cursor.Current = Cursors.Default
                Else
                    'display an error message
                    ReadArray3FromFile = False
                    If Verbose = True Then
                        DisplayMessage("File is empty", 0, "Attention")
                    End If
                    ' Unlike ReadArray2FromFile, every failure path here clears ReadFile for the
                    ' caller, and the reset array keeps the layer bound as well as the field
                    ' count.
                    ReadFile = ""
                    ReDim ArrayName(VariableCount, 0, LayerCount)
                End If
            Else
                'display an error message
                ReadArray3FromFile = False
                If Verbose = True Then
                    DisplayMessage("File not found: " + ReadFile, 0, "Attention")
                End If
                ReadFile = ""
                ReDim ArrayName(VariableCount, 0, LayerCount)
            End If
        Else
            'display an error message
            ReadArray3FromFile = False
            If Verbose = True Then
                DisplayMessage("No filename specified", 0, "Attention")
            End If
            ReadFile = ""
            ReDim ArrayName(VariableCount, 0, LayerCount)
        End If
        Exit Function
ErrorHandler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "reading file") = 5 Then
            Resume Next
        End If
        Resume
    End Function

    '********************************************************************************
    'SaveArray1ToFile - save  1-dimensional array of objects to a data file
    'ArrayName - input, is the 1-dimensional array containing the object data
    'SaveFile - input, specifies which file to write the array to
    'Verbose - input, when true displays messages, else no
    '********************************************************************************
    Function SaveArray1ToFile(ByRef ArrayName As Object, ByVal SaveFile As Object, ByRef Verbose As Object) As Boolean

        ' Writes one element per line, indexes 0 to the upper bound, converting each element to
        ' text through the String variable.
        Dim FieldCount As Integer
        Dim i As Integer
        Dim TmpString As String
        Dim fh As StreamWriter
        SaveArray1ToFile = False
        On Error GoTo ErrorHandler
        FieldCount = UBound(ArrayName, 1)
        TmpString = ""
        ' An upper bound of 0 is treated as an empty array, so an array holding a single element
        ' at index 0 is reported as having no records and no file is written.
        If FieldCount <> 0 Then
            'open the file for writing
            If My.Computer.FileSystem.FileExists(SaveFile) Then
                ' Both branches open the writer with append set to False, so an existing file is
                ' overwritten and a missing one is created.
                fh = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
            Else
                fh = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
            End If
            'write the record to the file
            For i = 0 To FieldCount
                TmpString = ArrayName(i)
                fh.WriteLine(TmpString)
            Next
            'close the destination file
            fh.Close()
            fh = Nothing
            SaveArray1ToFile = True
            If Verbose Then DisplayMessage(SaveFile + " saved.", 0, "Attention")
        Else
            SaveArray1ToFile = False
            If Verbose Then DisplayMessage("Array has no records.", 0, "Save array to file")
        End If
        Exit Function
ErrorHandler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "saving file") = 5 Then
            ' When the error arrives before the writer is open, the function ends with the False
            ' set at the start instead of resuming into writes.
            If fh Is Nothing Then Exit Function
            Resume Next
        End If
        Resume
    End Function

    '********************************************************************************
    'SaveArray2ToFile - save  2-dimensional array of objects to a data file
    'ArrayName - input, is the 2-dimensional array containing the object data
    'SaveFile - input, specifies which file to write the array to
    'Verbose - input, when true displays messages, else no
    '********************************************************************************
    Function SaveArray2ToFile(ByRef ArrayName(,) As Object, ByVal SaveFile As Object, ByRef Verbose As Object) As Boolean

        ' Writes one line per record (second index), joining fields 0 to VariableCount with
        ' commas, which is the layout ReadArray2FromFile reads back. There is no empty-array
        ' check, so an array with a single record still produces one line.
        Dim FieldCount, i, j, VariableCount As Object
        Dim TmpString As Object
        SaveArray2ToFile = False
        On Error GoTo ErrorHandler
        FieldCount = UBound(ArrayName, 2)
        VariableCount = UBound(ArrayName, 1)
        TmpString = ""
        'open the file for writing
        Dim fh As StreamWriter
        If My.Computer.FileSystem.FileExists(SaveFile) Then
            fh = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
        Else
            fh = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
        End If
        For i = 0 To FieldCount
            TmpString = ""
            For j = 0 To VariableCount
                ' The last field gets no comma after it, so the fields "a",1,2 are written as
                ' "a,1,2".
                If j = VariableCount Then
                    TmpString = TmpString + CStr(ArrayName(j, i))
                Else
                    TmpString = TmpString + CStr(ArrayName(j, i)) + ","
                End If
            Next j
            fh.WriteLine(TmpString)
        Next i
        'close the destination file
        fh.Close()
        fh = Nothing
        SaveArray2ToFile = True
        If Verbose Then DisplayMessage(SaveFile + " saved.", 0, "Attention")
        Exit Function
ErrorHandler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "saving file") = 5 Then
            If fh Is Nothing Then Exit Function
            Resume Next
        End If
        Resume
    End Function

    '********************************************************************************
    'SaveArray3ToFile - save  3-dimensional array of objects to a data file
    'ArrayName - input, is the 3-dimensional array containing the object data
    'SaveFile - input, specifies which file to write the array to
    'Verbose - input, when true displays messages, else no
    '********************************************************************************
    Function SaveArray3ToFile(ByRef ArrayName As Object, ByVal SaveFile As Object, ByRef Verbose As Object) As Boolean

        ' Writes each record as one line in the layer-by-layer order ReadArray3FromFile expects.
        ' Like SaveArray1ToFile, it writes nothing when the record upper bound is 0.
        Dim FieldCount As Object
        Dim i, j, k, LayerCount, VariableCount As Object
        Dim TmpString As Object
        Dim fh As StreamWriter
        SaveArray3ToFile = False
        On Error GoTo ErrorHandler
        LayerCount = UBound(ArrayName, 3)
        FieldCount = UBound(ArrayName, 2)
        VariableCount = UBound(ArrayName, 1)
        TmpString = ""
        If FieldCount <> 0 Then
            'open the file for writing
            If My.Computer.FileSystem.FileExists(SaveFile) Then
                fh = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
            Else
                fh = My.Computer.FileSystem.OpenTextFileWriter(SaveFile, False)
            End If
            For i = 0 To FieldCount
                TmpString = ""
                For j = 0 To LayerCount
                    For k = 0 To VariableCount
                        ' Only the final field of the final layer ends without a comma: with
                        ' VariableCount 1 and LayerCount 1, the values 1,2 in layer 0 and 3,4 in
                        ' layer 1 of one record are written as "1,2,3,4".
                        If j = LayerCount And k = VariableCount Then
                            TmpString = TmpString + CStr(ArrayName(k, i, j))
                        Else
                            TmpString = TmpString + CStr(ArrayName(k, i, j)) + ","
                        End If
                    Next k
                Next j
                fh.WriteLine(TmpString)
            Next i
            'close the destination file
            fh.Close()
            fh = Nothing
            SaveArray3ToFile = True
            If Verbose Then DisplayMessage(SaveFile + " saved.", 0, "Attention")
        Else
            SaveArray3ToFile = False
            If Verbose Then DisplayMessage("Array has no records.", 0, "Save array to file")
        End If
        Exit Function
ErrorHandler:
        If ProcessError(Err.Number, Err.Description, Err.Source, "saving file") = 5 Then
            If fh Is Nothing Then Exit Function
            Resume Next
        End If
        Resume
    End Function

    ''' <summary>
    ''' Returns the directory part of FileSpec with a trailing backslash, so "C:\data\run.csv" gives
    ''' "C:\data\".
    ''' </summary>
    Function GetAbsolutePathName(ByVal FileSpec As String) As String

        Dim Details As IO.FileInfo
        Details = My.Computer.FileSystem.GetFileInfo(FileSpec)
        GetAbsolutePathName = Details.DirectoryName + "\"

    End Function

    ''' <summary>
    ''' When Setup.SoftwareRelativePaths is True, expresses the directory of FileSpec relative to
    ''' the directory PathSpec, with a trailing backslash. When it is False, or when the two paths
    ''' share no leading segment, it returns the absolute directory taken from FileSpec. Both paths
    ''' are split at backslashes into arrays whose index 0 holds a placeholder, so segment n sits at
    ''' index n.
    ''' </summary>
    Function GetRelativePath(ByVal FileSpec As String, ByVal PathSpec As String) As String

        Dim ExitCounter As Integer
        Dim nf() As String
        Dim Details As IO.FileInfo
        Dim DirPath As String
        Dim nt() As String
        Dim TestCharacter, TestString As String
        Dim RelativeString As String
        Dim nMax, RelativePath, nCounter As Integer
        Details = My.Computer.FileSystem.GetFileInfo(FileSpec)
        DirPath = Details.DirectoryName + "\"
        ' Gives PathSpec the same trailing separator that DirPath already has, so both are split
        ' the same way.
        PathSpec = PathSpec & "\"
        ReDim nf(0)
        nf(0) = "File Spec"
        ReDim nt(0)
        nt(0) = "Path Spec"
        If Setup.SoftwareRelativePaths = True Then
            'file directory spec
            nCounter = 1
            Do While True
                TestString = DirPath
                TestCharacter = "\"
                'check for end of string
                TestString = ReadRecord(TestString, nCounter, TestCharacter)
                If TestString <> "" Then
                    ReDim Preserve nf(nCounter)
                    nf(nCounter) = TestString
                    nCounter += 1
                Else
                    '                     end of string reached, so exit
                    Exit Do
                End If
            Loop
            'path directory spec
            nCounter = 1
            Do While True
                TestString = PathSpec
                TestCharacter = "\"
                'check for end of string
                TestString = ReadRecord(TestString, nCounter, TestCharacter)
                If TestString <> "" Then
                    ReDim Preserve nt(nCounter)
                    nt(nCounter) = TestString
                    nCounter += 1
                Else
                    '                     end of string reached, so exit
                    Exit Do
                End If
            Loop
            ' The common-prefix scan below compares only indexes that both arrays have.
            nMax = Minimum(UBound(nt), UBound(nf))
            RelativePath = 0
            ' RelativePath ends as the number of leading segments the two paths share. That is the
            ' index before the first difference, or nMax when every compared segment matches. If
            ' nMax is 0 the loop does not run and RelativePath stays 0.
            For ExitCounter = 1 To nMax
                If nt(ExitCounter) <> nf(ExitCounter) Then
                    RelativePath = ExitCounter - 1
                    Exit For
                ElseIf nt(ExitCounter) = nf(ExitCounter) And ExitCounter = nMax Then
                    RelativePath = ExitCounter
                    Exit For
                End If
            Next ExitCounter
            RelativeString = ""
            ' With no shared segment, for example paths on different drives, the result falls back
            ' to the absolute directory.
            If RelativePath = 0 Then
                GetRelativePath = DirPath
            ElseIf RelativePath = UBound(nf) And nf(RelativePath) = nt(RelativePath) Then
                RelativeString = ""
                For ExitCounter = RelativePath + 1 To UBound(nt)
                    If RelativeString = "" Then
                        RelativeString = ".."
                    Else
                        RelativeString = "..\" + RelativeString
                    End If
                Next ExitCounter
            Else
                ' Otherwise the file's remaining segments are joined and prefixed with "..\" once
                ' for each unshared PathSpec segment. The segments C:, proj, data against C:,
                ' proj, bin share 2, giving "data", then "..\data", and finally "..\data\".
                For ExitCounter = RelativePath + 1 To UBound(nf)
                    If ExitCounter = RelativePath + 1 Then
                        RelativeString = RelativeString + nf(ExitCounter)
                    Else
                        RelativeString = RelativeString + "\" + nf(ExitCounter)
                    End If
                Next ExitCounter
                'now add the upper referring statements
                For ExitCounter = RelativePath + 1 To UBound(nt)
                    RelativeString = "..\" + RelativeString
                Next ExitCounter
            End If
            'if a relative path then added a seperator
            If RelativePath <> 0 Then
                ' An empty result means both directories are the same, and it is returned without
                ' a separator.
                If RelativeString = "" Then
                    GetRelativePath = RelativeString
                Else
                    GetRelativePath = RelativeString + "\"
                End If
            End If
        Else
            GetRelativePath = DirPath
        End If

    End Function

    ''' <summary>
    ''' Returns the file name without its directory and without everything from the last
    ''' DelimiterCharacter onward, falling back to the last dot when the delimiter is absent.
    ''' "C:\d\run_01.csv" with "_" gives "run", and "C:\d\run.001" with "." gives "run".
    ''' </summary>
    Function GetBaseName(ByVal FileName As String, ByVal DelimiterCharacter As String) As String

        Dim FI As IO.FileInfo
        Dim ExtensionString As String
        Dim QuoteIndex As Integer
        If FileName = "" Then
            Return ""
        Else
            FI = My.Computer.FileSystem.GetFileInfo(FileName)
            ExtensionString = UCase(FI.Extension)
            ' The search runs on an uppercased copy of the name, so a letter delimiter only
            ' matches when it is passed in uppercase. The slices below are taken from the original
            ' name, so its case is kept.
            QuoteIndex = InStrRev(UCase(My.Computer.FileSystem.GetName(FileName)), DelimiterCharacter)
            If QuoteIndex = 0 Then
                QuoteIndex = InStrRev(UCase(My.Computer.FileSystem.GetName(FileName)), ".")
                ' With neither the delimiter nor a dot present, the whole FileName is returned
                ' unchanged, including any directory it carries.
                If QuoteIndex = 0 Then
                    GetBaseName = FileName
                Else
                    GetBaseName = Mid$(My.Computer.FileSystem.GetName(FileName), 1, QuoteIndex - 1)
                End If
            Else
                GetBaseName = Mid$(My.Computer.FileSystem.GetName(FileName), 1, QuoteIndex - 1)
            End If
        End If

    End Function

    Function GetExtensionName(ByVal FileName As String) As String

        Dim FI As IO.FileInfo
        Dim ExtensionString As String

        FI = My.Computer.FileSystem.GetFileInfo(FileName)
        ExtensionString = FI.Extension
        ' This drops the leading dot, so "a.csv" gives "csv". A name without an extension
        ' gives an empty string.
        GetExtensionName = Mid(ExtensionString, 2)

    End Function

    ''' <summary>
    ''' Returns the last path component, so "C:\d\run.csv" gives "run.csv"; an empty FileName
    ''' returns an empty string without building a FileInfo.
    ''' </summary>
    Function GetFileName(ByVal FileName As String) As String

        Dim FI As IO.FileInfo
        If FileName <> "" Then
            FI = My.Computer.FileSystem.GetFileInfo(FileName)
            GetFileName = FI.Name
        Else
            GetFileName = ""
        End If

    End Function

    ''' <summary>
    ''' Deletes the files named by the base name, a dot and a three-digit index, from 000 up to
    ''' iIndex as it stands after CountTestDataFile, sending each one to the recycle bin. Returns
    ''' False only when the confirmation is declined. When CountTestDataFile reports no files,
    ''' nothing is deleted and True is returned.
    ''' </summary>
    Function DeleteTestDataFile(ByVal SourceSeries As String, ByRef Verbose As Boolean) As Boolean

        Dim FileCount As Integer
        Dim iIndex As Single
        Dim nIndex As Integer
        Dim DeleteFile As String
        Dim FileSpec As String
        Dim WildCard As String
        Dim result As Boolean = True

        ' Clears the shared cancel flag first, so only a refusal during this call sets it.
        gblProcessCancelled = False
        DeleteFile = GetBaseName(SourceSeries, ".") + "." + VB6.Format(CStr(iIndex), "000")
        FileSpec = GetBaseName(SourceSeries, ".") + ".log"
        WildCard = GetBaseName(SourceSeries, ".") + ".tst"
        FileCount = 0
        iIndex = 0
        ' The delete loop's upper bound is iIndex after this call, not FileCount.
        FileCount = CountTestDataFile(SourceSeries, iIndex)
        If FileCount <> 0 Then
            If Verbose = True Then
                ' With Verbose on, a DisplayMessage result of 7 cancels the deletion:
                ' gblProcessCancelled is set and the result becomes False.
                If DisplayMessage(FileCount & " to be deleted " & WildCard & " Continue? ", 4, "Attention") = 7 Then
                    gblProcessCancelled = True
                    result = False
                End If
            End If
            If gblProcessCancelled = False Then
                ShowProgress(0, 0, iIndex, 0, 0, "Deleting...", "", "", False)
                nIndex = 0
                For FileCount = 0 To iIndex
                    ' VB6.Format pads the index to three digits, so index 7 with base name run
                    ' gives "run.007"; the base name carries no directory.
                    DeleteFile = GetBaseName(SourceSeries, ".") + "." + VB6.Format(CStr(FileCount), "000")
                    'delete the current data file
                    If My.Computer.FileSystem.FileExists(DeleteFile) Then
                        ' Only error dialogs are shown, and a cancel in such a dialog is ignored,
                        ' so the loop goes on to the next index.
                        My.Computer.FileSystem.DeleteFile(DeleteFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                        nIndex = nIndex + 1
                        frmProgress.lblProgress.Text = DeleteFile
                    Else
                    End If
                    ShowProgress(0, FileCount, FileCount, 0, 0, "Deleting...", "", "", False)
                Next FileCount
                ShowProgress(0, 0, 0, 0, 0, "", "", "", False)
            End If
        End If
        Return result

    End Function

End Module
