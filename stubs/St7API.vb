' Stands in for the Strand7 finite-element API (St7API), with only the St7* calls src/frmModelling*.vb make, in the shapes
' they pass them (the first element of an array ByRef, strings filled to a length); 0 means success.
' Each model number keeps in memory the model the calls build. St7SaveFile writes it as plain text, one entry a line
' ("N<tab>key<tab>numbers..." or "T<tab>key<tab>text"), which St7OpenFile reads back. The solver (St7RunSolverProcess)
' gives a plain linear-elastic estimate for the stored model and writes it in the same form to the model's .nla file.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices

Public Module St7API

    Public Const tyNODE As Integer = 0, tyBEAM As Integer = 1, tyPLATE As Integer = 2, tyBRICK As Integer = 3, tyLINK As Integer = 4
    Private Const ErrNotOpen As Integer = 1, ErrFile As Integer = 2, ErrNoData As Integer = 3, ErrNoResults As Integer = 4
    Private ReadOnly ErrorText() As String = {"No error", "Model not open", "File not found", "No such entity or data", "No results open"}

    Private Class Model
        Public FileName As String
        Public Nums As New Dictionary(Of String, Double())
        Public ReadOnly Texts As New Dictionary(Of String, String)

        Public Sub Save()
            Using W As New StreamWriter(FileName)
                For Each E In Texts
                    W.WriteLine("T" & vbTab & E.Key & vbTab & E.Value)
                Next
                For Each E In Nums
                    W.WriteLine("N" & vbTab & E.Key & vbTab & String.Join(vbTab, Array.ConvertAll(E.Value, Function(V) V.ToString("R", CultureInfo.InvariantCulture))))
                Next
            End Using
        End Sub

        Public Sub Load()
            For Each Line In File.ReadAllLines(FileName)
                Dim F = Line.Split(CChar(vbTab))
                If F(0) = "T" Then Texts(F(1)) = Split(Line, vbTab, 3)(2)
                If F(0) = "N" Then Nums(F(1)) = Array.ConvertAll(F.Skip(2).ToArray(), Function(S) Double.Parse(S, CultureInfo.InvariantCulture))
            Next
        End Sub

        Public Function Count(Prefix As String) As Integer
            Return Nums.Keys.Where(Function(K) K.StartsWith(Prefix)).Count
        End Function
    End Class

    Private ReadOnly Models As New Dictionary(Of Integer, Model)
    Private ReadOnly Results As New Dictionary(Of Integer, Model)

    ' The callers pass the first element of an array ByRef: these read and fill the elements that follow it.
    Private Function Take(Of T)(ByRef First As T, Count As Integer) As Double()
        Dim Values(Count - 1) As Double
        For i = 0 To Count - 1
            Values(i) = Convert.ToDouble(Unsafe.Add(First, i))
        Next
        Return Values
    End Function

    Private Sub Give(Of T)(ByRef First As T, Values() As Double, From As Integer, Count As Integer)
        For i = 0 To Math.Min(Count, Values.Length - From) - 1
            Unsafe.Add(First, i) = CType(Convert.ChangeType(Values(From + i), GetType(T)), T)
        Next
    End Sub

    Private Function Joined(ParamArray Parts As Double()()) As Double()
        Return Parts.SelectMany(Function(P) P).ToArray()
    End Function

    Private Function Put(uID As Integer, Key As String, ParamArray Values() As Double) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Models(uID).Nums(Key) = Values
        Return 0
    End Function

    Private Function PutText(uID As Integer, Key As String, Text As String) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Models(uID).Texts(Key) = Text
        Return 0
    End Function

    Private Function Fetch(Of T)(uID As Integer, Key As String, ByRef First As T, Count As Integer, Optional From As Integer = 0) As Integer
        Dim Values() As Double = Nothing
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        If Not Models(uID).Nums.TryGetValue(Key, Values) Then Return ErrNoData
        Give(First, Values, From, Count)
        Return 0
    End Function

    ' An element is stored as its property, the number of its nodes and four node places; a link joins two nodes.
    Private Function NodeCount(Key As String, Element() As Double) As Integer
        Return If(Key.StartsWith("Element|" & tyLINK & "|"), 2, CInt(Element(1)))
    End Function

    Private Function Distance(A() As Double, B() As Double) As Double
        Return Math.Sqrt((A(0) - B(0)) ^ 2 + (A(1) - B(1)) ^ 2)
    End Function

    ' --- Files and messages

    Public Function St7Init() As Integer
        Return 0
    End Function

    Public Function St7NewFile(uID As Integer, FileName As String, ScratchPath As String) As Integer
        ' ScratchPath is ignored, and no file is written until St7SaveFile.
        Models(uID) = New Model With {.FileName = FileName}
        Return Put(uID, "Units", 0, 0, 0, 0, 0, 0)
    End Function

    Public Function St7OpenFile(uID As Integer, FileName As String, ScratchPath As String) As Integer
        If Not File.Exists(FileName) Then Return ErrFile
        Dim M As New Model With {.FileName = FileName}
        M.Load()
        Models(uID) = M
        Return 0
    End Function

    Public Function St7SaveFile(uID As Integer) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Models(uID).Save()
        Return 0
    End Function

    Public Function St7CloseFile(uID As Integer) As Integer
        Return If(Models.Remove(uID), 0, ErrNotOpen)
    End Function

    Public Function St7GetAPIErrorString(ErrorCode As Integer, ByRef ErrorString As String, MaxLength As Integer) As Integer
        ErrorString = Left(If(ErrorCode >= 0 AndAlso ErrorCode < ErrorText.Length, ErrorText(ErrorCode), "Error " & ErrorCode), MaxLength)
        Return 0
    End Function

    Public Function St7GetSolverErrorString(ErrorCode As Integer, ByRef ErrorString As String, MaxLength As Integer) As Integer
        Return St7GetAPIErrorString(ErrorCode, ErrorString, MaxLength)
    End Function

    Public Function St7SetTitle(uID As Integer, TitleID As Integer, Title As String) As Integer
        Return PutText(uID, "Title|" & TitleID, Title)
    End Function

    ' The title comes back ended by a null character, as from a filled buffer.
    Public Function St7GetTitle(uID As Integer, TitleID As Integer, ByRef Title As String, MaxLength As Integer) As Integer
        Dim Text As String = Nothing
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Models(uID).Texts.TryGetValue("Title|" & TitleID, Text)
        Title = Left(Text, MaxLength - 1) & vbNullChar
        Return 0
    End Function

    Public Function St7GetUnits(uID As Integer, ByRef Units As Integer) As Integer
        Return Fetch(uID, "Units", Units, 6)
    End Function

    Public Function St7SetUnits(uID As Integer, ByRef Units As Integer) As Integer
        Return Put(uID, "Units", Take(Units, 6))
    End Function

    ' --- Nodes and elements

    Public Function St7SetNodeXYZ(uID As Integer, Node As Integer, ByRef XYZ As Double) As Integer
        Return Put(uID, "Node|" & Node, Take(XYZ, 3))
    End Function

    Public Function St7GetNodeXYZ(uID As Integer, Node As Integer, ByRef XYZ As Double) As Integer
        Return Fetch(uID, "Node|" & Node, XYZ, 3)
    End Function

    Public Function St7SetElementConnection(uID As Integer, EntityType As Integer, Element As Integer, PropNum As Integer, ByRef Connection As Integer) As Integer
        Return Put(uID, "Element|" & EntityType & "|" & Element, Joined({PropNum}, Take(Connection, 5)))
    End Function

    Public Function St7GetElementConnection(uID As Integer, EntityType As Integer, Element As Integer, ByRef Connection As Integer) As Integer
        Return Fetch(uID, "Element|" & EntityType & "|" & Element, Connection, 5, 1)
    End Function

    Public Function St7GetElementProperty(uID As Integer, EntityType As Integer, Element As Integer, ByRef PropNum As Integer) As Integer
        Return Fetch(uID, "Element|" & EntityType & "|" & Element, PropNum, 1)
    End Function

    Public Function St7GetTotal(uID As Integer, EntityType As Integer, ByRef Total As Integer) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Total = Models(uID).Count(If(EntityType = tyNODE, "Node|", "Element|" & EntityType & "|"))
        Return 0
    End Function

    ' Removes the nodes no element uses and numbers the rest from 1 in their order; elements and node data follow.
    Public Function St7DeleteUnusedNodes(uID As Integer, ByRef NumDeleted As Integer) As Integer
        Dim M As Model = Nothing
        If Not Models.TryGetValue(uID, M) Then Return ErrNotOpen
        Dim Used As New HashSet(Of Integer), Renumber As New Dictionary(Of Integer, Integer), Kept As New Dictionary(Of String, Double())
        For Each E In M.Nums.Where(Function(X) X.Key.StartsWith("Element|"))
            For i = 2 To 1 + NodeCount(E.Key, E.Value)
                Used.Add(CInt(E.Value(i)))
            Next
        Next
        For Each Node In M.Nums.Keys.Where(Function(K) K.StartsWith("Node|")).Select(Function(K) CInt(K.Substring(5))).OrderBy(Function(N) N)
            If Used.Contains(Node) Then Renumber(Node) = Renumber.Count + 1
        Next
        NumDeleted = M.Count("Node|") - Renumber.Count
        For Each E In M.Nums
            Dim K = E.Key.Split("|"c)
            If K(0).StartsWith("Node") Then
                If Not Renumber.ContainsKey(CInt(K(1))) Then Continue For
                K(1) = CStr(Renumber(CInt(K(1))))
            ElseIf K(0) = "Element" Then
                For i = 2 To 1 + NodeCount(E.Key, E.Value)
                    If Renumber.ContainsKey(CInt(E.Value(i))) Then E.Value(i) = Renumber(CInt(E.Value(i)))
                Next
            End If
            Kept(String.Join("|", K)) = E.Value
        Next
        M.Nums = Kept
        Return 0
    End Function

    ' --- Freedoms, loads and attributes

    Public Function St7SetFreedomCaseDefaults(uID As Integer, FreedomCase As Integer, ByRef Defaults As Integer) As Integer
        Return Put(uID, "FreedomCaseDefaults|" & FreedomCase, Take(Defaults, 6))
    End Function

    Public Function St7SetNodeRestraint6(uID As Integer, Node As Integer, FreedomCase As Integer, UCS As Integer, ByRef Status As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "NodeRestraint|" & Node & "|" & FreedomCase, Joined({UCS}, Take(Status, 6), Take(Doubles, 6)))
    End Function

    Public Function St7SetNodeForce3(uID As Integer, Node As Integer, LoadCase As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "NodeForce|" & Node & "|" & LoadCase, Take(Doubles, 3))
    End Function

    Public Function St7SetPlateEdgePressure1(uID As Integer, Plate As Integer, LoadCase As Integer, Edge As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "PlateEdgePressure|" & Plate & "|" & LoadCase & "|" & Edge, Take(Doubles, 1))
    End Function

    Public Function St7SetPlatePreStress3(uID As Integer, Plate As Integer, LoadCase As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "PlatePreStress|" & Plate & "|" & LoadCase, Take(Doubles, 3))
    End Function

    Public Function St7SetPlateXAngle1(uID As Integer, Plate As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "PlateXAngle|" & Plate, Take(Doubles, 1))
    End Function

    ' Attribute 2 of a node is its force, attribute 51 of a plate its local x angle.
    Public Function St7GetAttribute(uID As Integer, EntityType As Integer, Entity As Integer, AttributeType As Integer, ByRef LocalID As Integer, ByRef CaseNum As Integer, ByRef Doubles As Double, ByRef Logicals As Byte, ByRef AttributeID As Integer) As Integer
        If EntityType = tyNODE AndAlso AttributeType = 2 Then Return Fetch(uID, "NodeForce|" & Entity & "|" & CaseNum, Doubles, 3)
        If EntityType = tyPLATE AndAlso AttributeType = 51 Then Return Fetch(uID, "PlateXAngle|" & Entity, Doubles, 1)
        Return ErrNoData
    End Function

    Public Function St7SetLinkData(uID As Integer, Link As Integer, LinkType As Integer, ByRef Integers As Integer) As Integer
        Return Put(uID, "LinkData|" & Link, Joined({LinkType}, Take(Integers, 3)))
    End Function

    Public Function St7SetLinkDoubles(uID As Integer, Link As Integer, LinkType As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "LinkDoubles|" & Link, Joined({LinkType}, Take(Doubles, 3)))
    End Function

    ' --- Properties and tables

    Public Function St7NewBeamProperty(uID As Integer, PropNum As Integer, BeamType As Integer, Name As String) As Integer
        PutText(uID, "BeamProperty|" & PropNum, Name)
        Return Put(uID, "BeamProperty|" & PropNum, BeamType)
    End Function

    Public Function St7NewPlateProperty(uID As Integer, PropNum As Integer, PlateType As Integer, MaterialType As Integer, Name As String) As Integer
        PutText(uID, "PlateProperty|" & PropNum, Name)
        Return Put(uID, "PlateProperty|" & PropNum, PlateType, MaterialType)
    End Function

    Public Function St7SetPlateIsotropicMaterial(uID As Integer, PropNum As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "PlateMaterial|" & PropNum, Take(Doubles, 8))
    End Function

    Public Function St7GetPlateIsotropicMaterial(uID As Integer, PropNum As Integer, ByRef Doubles As Double) As Integer
        Return Fetch(uID, "PlateMaterial|" & PropNum, Doubles, 8)
    End Function

    Public Function St7SetPlateNonlinearType(uID As Integer, PropNum As Integer, NonlinearType As Integer, YieldCriterion As Integer) As Integer
        Return Put(uID, "PlateNonlinear|" & PropNum, NonlinearType, YieldCriterion)
    End Function

    Public Function St7SetPointContactData(uID As Integer, PropNum As Integer, ByRef Integers As Integer, ByRef Doubles As Double) As Integer
        Return Put(uID, "PointContact|" & PropNum, Joined(Take(Integers, 4), Take(Doubles, 4)))
    End Function

    Public Function St7SetPropertyTable(uID As Integer, TableType As Integer, PropNum As Integer, TableID As Integer) As Integer
        Return Put(uID, "PropertyTable|" & PropNum & "|" & TableType, TableID)
    End Function

    ' Tables are numbered from 1 whatever their type; each keeps its type, then its (x, y) rows.
    Public Function St7NewTable(uID As Integer, Name As String, TableType As Integer, Entries As Integer, ByRef Doubles As Double, ByRef TableID As Integer) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        TableID = Models(uID).Count("Table|") + 1
        PutText(uID, "Table|" & TableID, Name)
        Return Put(uID, "Table|" & TableID, Joined({TableType}, Take(Doubles, 2 * Entries)))
    End Function

    Public Function St7GetTableID(uID As Integer, Name As String, TableType As Integer, ByRef TableID As Integer) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Dim M = Models(uID)
        For Each E In M.Texts
            If E.Key.StartsWith("Table|") AndAlso E.Value = Name AndAlso M.Nums(E.Key)(0) = TableType Then
                TableID = CInt(E.Key.Substring(6))
                Return 0
            End If
        Next
        Return ErrNoData
    End Function

    Public Function St7GetTableData(uID As Integer, TableID As Integer, MaxRows As Integer, ByRef NumRows As Integer, ByRef Doubles As Double) As Integer
        Dim Code = Fetch(uID, "Table|" & TableID, Doubles, 2 * MaxRows, 1)
        If Code = 0 Then NumRows = Math.Min(MaxRows, (Models(uID).Nums("Table|" & TableID).Length - 1) \ 2)
        Return Code
    End Function

    ' --- Solver settings

    Public Function St7AddNonlinearIncrement(uID As Integer, Name As String) As Integer
        If Not Models.ContainsKey(uID) Then Return ErrNotOpen
        Return PutText(uID, "Increment|" & (Models(uID).Texts.Keys.Where(Function(K) K.StartsWith("Increment|")).Count + 1), Name)
    End Function

    Public Function St7SetNonlinearLoadIncrementFactor(uID As Integer, Increment As Integer, LoadCase As Integer, Factor As Double) As Integer
        Return Put(uID, "IncrementFactor|" & Increment & "|" & LoadCase, Factor)
    End Function

    Public Function St7SetEntityResult(uID As Integer, ResultType As Integer, State As Integer) As Integer
        Return Put(uID, "EntityResult|" & ResultType, State)
    End Function

    Public Function St7SetSolverLogicalParameter(uID As Integer, Parameter As Integer, Value As Byte) As Integer
        Return Put(uID, "SolverLogical|" & Parameter, Value)
    End Function

    Public Function St7GetSolverLogicalParameter(uID As Integer, Parameter As Integer, ByRef Value As Byte) As Integer
        Return Fetch(uID, "SolverLogical|" & Parameter, Value, 1)
    End Function

    Public Function St7SetSolverIntegerParameter(uID As Integer, Parameter As Integer, Value As Integer) As Integer
        Return Put(uID, "SolverInteger|" & Parameter, Value)
    End Function

    Public Function St7GetSolverIntegerParameter(uID As Integer, Parameter As Integer, ByRef Value As Integer) As Integer
        Return Fetch(uID, "SolverInteger|" & Parameter, Value, 1)
    End Function

    Public Function St7SetSolverDoubleParameter(uID As Integer, Parameter As Integer, Value As Double) As Integer
        Return Put(uID, "SolverDouble|" & Parameter, Value)
    End Function

    Public Function St7GetSolverDoubleParameter(uID As Integer, Parameter As Integer, ByRef Value As Double) As Integer
        Return Fetch(uID, "SolverDouble|" & Parameter, Value, 1)
    End Function

    ' --- Solver and results

    ' A plain linear-elastic estimate, not a finite-element solution. Each point load F moves every node along F by
    ' F (1 - v^2) / (pi E (d + h)): E, v of the node's first plate, d its distance from the load, h the distance from the
    ' loaded node to its nearest node. A restrained X or Y takes its given value. A node force is a point load; a plate
    ' edge pressure p loads each end of the edge with p times half the edge length along its outward normal. Each
    ' nonlinear increment is a result case scaling the load cases by its factors (no increments: one case, full load).
    Public Function St7RunSolverProcess(uID As Integer, SolverType As Integer, SolverMode As Integer, Wait As Integer, ByRef ProcessID As Integer) As Integer
        ' SolverType, SolverMode and Wait are ignored, and ProcessID is never set. The results
        ' file is complete before the call returns, whatever Wait asks, and every solver type gets
        ' the same linear estimate.
        Dim M As Model = Nothing
        If Not Models.TryGetValue(uID, M) Then Return ErrNotOpen
        Dim XY = Function(Node As Double) M.Nums("Node|" & CInt(Node))
        Dim Loads As New List(Of Double())  ' node, Fx, Fy, load case; then x, y, Fx, Fy, load case, h
        Dim Compliance As New Dictionary(Of Integer, Double), Fixed As New Dictionary(Of Integer, Double())
        For Each E In M.Nums
            Dim K = E.Key.Split("|"c)
            Select Case K(0)
                Case "NodeForce"
                    Loads.Add({CDbl(K(1)), E.Value(0), E.Value(1), CDbl(K(2))})
                Case "NodeRestraint"
                    Fixed(CInt(K(1))) = E.Value
                Case "PlateEdgePressure"
                    Dim C = M.Nums("Element|" & tyPLATE & "|" & K(1)), N = CInt(C(1)), Edge = CInt(K(3))
                    Dim A = XY(C(1 + Edge)), B = XY(C(2 + Edge Mod N)), Cx = 0.0, Cy = 0.0
                    For i = 2 To 1 + N
                        Cx += XY(C(i))(0) / N : Cy += XY(C(i))(1) / N
                    Next
                    Dim Nx = B(1) - A(1), Ny = A(0) - B(0), P = E.Value(0) / 2
                    If Nx * ((A(0) + B(0)) / 2 - Cx) + Ny * ((A(1) + B(1)) / 2 - Cy) < 0 Then Nx = -Nx : Ny = -Ny
                    Loads.Add({C(1 + Edge), P * Nx, P * Ny, CDbl(K(2))})
                    Loads.Add({C(2 + Edge Mod N), P * Nx, P * Ny, CDbl(K(2))})
                Case "Element"
                    If CInt(K(1)) = tyPLATE Then
                        Dim Mat() As Double = Nothing
                        M.Nums.TryGetValue("PlateMaterial|" & CInt(E.Value(0)), Mat)
                        Dim C = If(Mat IsNot Nothing AndAlso Mat(0) > 0, (1 - Mat(1) ^ 2) / Mat(0), 0)
                        For i = 2 To 1 + CInt(E.Value(1))
                            If Not Compliance.ContainsKey(CInt(E.Value(i))) Then Compliance(CInt(E.Value(i))) = C
                        Next
                    End If
            End Select
        Next
        ' Only X and Y take part in the estimate. Z displacements and all rotations stay 0. Beams,
        ' links, point contacts, plate prestress, plate x angles, freedom case defaults and solver
        ' parameters are stored by the calls above but never read here. A node on no plate, or on
        ' a plate with no stored material, has compliance 0 and moves only if a restraint sets it.
        Dim Nodes = M.Nums.Where(Function(E) E.Key.StartsWith("Node|")).ToList()
        For i = 0 To Loads.Count - 1
            Dim At = XY(Loads(i)(0)), H = Double.MaxValue
            For Each Node In Nodes
                If Distance(At, Node.Value) > 0 Then H = Math.Min(H, Distance(At, Node.Value))
            Next
            Loads(i) = {At(0), At(1), Loads(i)(1), Loads(i)(2), Loads(i)(3), H}
        Next
        Dim Increments = M.Texts.Keys.Where(Function(K) K.StartsWith("Increment|")).Count, Cases = Math.Max(Increments, 1)
        Dim Factor = Function(Increment As Integer, LoadCase As Double) As Double
                         Dim F() As Double = Nothing
                         If Increments = 0 Then Return 1
                         Return If(M.Nums.TryGetValue("IncrementFactor|" & Increment & "|" & CInt(LoadCase), F), F(0), 0)
                     End Function
        Dim R As New Model With {.FileName = Path.ChangeExtension(M.FileName, ".nla")}
        R.Nums("Cases") = {Cases}
        For Each Node In Nodes
            Dim Number = CInt(Node.Key.Substring(5)), C = 0.0, Fix() As Double = Nothing
            Compliance.TryGetValue(Number, C)
            Fixed.TryGetValue(Number, Fix)
            For Increment = 1 To Cases
                Dim U(5) As Double
                For Each L In Loads
                    Dim S = Factor(Increment, L(4)) * C / (Math.PI * (Distance(Node.Value, L) + L(5)))
                    U(0) += S * L(2) : U(1) += S * L(3)
                Next
                For f = 0 To 1
                    If Fix IsNot Nothing AndAlso Fix(1 + f) = 1 Then U(f) = Fix(7 + f)
                Next
                R.Nums("NodeDisp|" & Number & "|" & Increment) = U
            Next
        Next
        R.Save()
        Return 0
    End Function

    Public Function St7OpenResultFile(uID As Integer, FileName As String, SpectralName As String, Combine As Integer, ByRef NumPrimary As Integer, ByRef NumSecondary As Integer) As Integer
        ' SpectralName and Combine are ignored, and NumSecondary is always 0, since the file holds
        ' only the primary cases the estimate wrote.
        If Not File.Exists(FileName) Then Return ErrFile
        Dim R As New Model With {.FileName = FileName}
        R.Load()
        Results(uID) = R
        NumPrimary = CInt(R.Nums("Cases")(0))
        NumSecondary = 0
        Return 0
    End Function

    Public Function St7CloseResultFile(uID As Integer) As Integer
        Return If(Results.Remove(uID), 0, ErrNoResults)
    End Function

    ' The node's displacements DX, DY, DZ, RX, RY, RZ.
    Public Function St7GetNodeResult(uID As Integer, ResultType As Integer, Node As Integer, ResultCase As Integer, ByRef Doubles As Double) As Integer
        Dim R As Model = Nothing, U() As Double = Nothing
        ' ResultType is ignored: the six stored displacements come back whatever result is asked
        ' for.
        If Not Results.TryGetValue(uID, R) Then Return ErrNoResults
        If Not R.Nums.TryGetValue("NodeDisp|" & Node & "|" & ResultCase, U) Then Return ErrNoData
        Give(Doubles, U, 0, 6)
        Return 0
    End Function

    ' Stresses XX, YY, ZZ, XY, YZ, ZX at each corner of the plate, from the strain of the triangle the corner makes with
    ' its two neighbours, the body being axisymmetric about the Y axis (ZZ is the hoop stress).
    Public Function St7GetPlateResult(uID As Integer, ResultType As Integer, ResultSubType As Integer, Plate As Integer, ResultCase As Integer, SampleLocation As Integer, Surface As Integer, ByRef NumPoints As Integer, ByRef NumColumns As Integer, ByRef Doubles As Double) As Integer
        Dim M As Model = Nothing, R As Model = Nothing, V() As Double = Nothing, Mat() As Double = Nothing
        ' ResultType, ResultSubType, SampleLocation and Surface are ignored, and the YZ and ZX
        ' columns stay 0, so every request gets these corner stresses. A plate with no stored
        ' material uses E = 0 and v = 0, which makes every stress 0.
        If Not Models.TryGetValue(uID, M) OrElse Not Results.TryGetValue(uID, R) Then Return ErrNoResults
        If Not M.Nums.TryGetValue("Element|" & tyPLATE & "|" & Plate, V) Then Return ErrNoData
        If Not M.Nums.TryGetValue("PlateMaterial|" & CInt(V(0)), Mat) Then Mat = {0, 0}
        Dim N = CInt(V(1)), Nu = Mat(1), S(6 * N - 1) As Double
        Dim Lambda = Mat(0) * Nu / ((1 + Nu) * (1 - 2 * Nu)), Mu = Mat(0) / (2 * (1 + Nu))
        For Corner = 0 To N - 1
            Dim P(2)(), D(2)() As Double
            For j = 0 To 2
                Dim Node = CInt(V(2 + (Corner + If(j = 2, N - 1, j)) Mod N))
                P(j) = M.Nums("Node|" & Node)
                D(j) = R.Nums("NodeDisp|" & Node & "|" & ResultCase)
            Next
            Dim Area2 = (P(1)(0) - P(0)(0)) * (P(2)(1) - P(0)(1)) - (P(2)(0) - P(0)(0)) * (P(1)(1) - P(0)(1))
            Dim Ex = 0.0, Ey = 0.0, Gxy = 0.0
            For j = 0 To 2
                Dim B = P((j + 1) Mod 3)(1) - P((j + 2) Mod 3)(1), C = P((j + 2) Mod 3)(0) - P((j + 1) Mod 3)(0)
                Ex += B * D(j)(0) / Area2 : Ey += C * D(j)(1) / Area2 : Gxy += (C * D(j)(0) + B * D(j)(1)) / Area2
            Next
            Dim Ez = If(P(0)(0) <> 0, D(0)(0) / P(0)(0), Ex), Trace = Ex + Ey + Ez
            S(6 * Corner) = Lambda * Trace + 2 * Mu * Ex
            S(6 * Corner + 1) = Lambda * Trace + 2 * Mu * Ey
            S(6 * Corner + 2) = Lambda * Trace + 2 * Mu * Ez
            S(6 * Corner + 3) = Mu * Gxy
        Next
        NumPoints = N
        NumColumns = 6
        Give(Doubles, S, 0, S.Length)
        Return 0
    End Function

End Module
