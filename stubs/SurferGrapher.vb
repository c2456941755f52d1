' Stands in for Golden Software's Surfer ("Surfer.App") and Grapher ("Grapher.Application") automation objects, with only
' what mod_External.vb calls; CreateObject finds them by their ProgId. Each saves, in the file the program names, what it
' was asked to draw as plain text: one line per drawing call, its arguments tab-separated (an omitted one left empty).
' Surfer's GridData writes a Surfer ASCII grid (.grd); a Grapher line plot also lists the points it plots.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Friend Class Journal
    Private ReadOnly Lines As New List(Of String)

    Public Shared Function Given(Args() As Object, Index As Integer) As Boolean
        Return Index < Args.Length AndAlso Args(Index) IsNot Nothing AndAlso Not TypeOf Args(Index) Is Reflection.Missing
    End Function

    Public Sub Add(ParamArray Parts() As Object)
        Dim Fields As New List(Of Object)
        For Each Part In Parts
            If TypeOf Part Is Object() Then Fields.AddRange(DirectCast(Part, Object())) Else Fields.Add(Part)
        Next
        Lines.Add(String.Join(vbTab, Fields.Select(Function(F) If(Given({F}, 0), Convert.ToString(F, CultureInfo.InvariantCulture), ""))))
    End Sub

    Public Sub Clear()
        Lines.Clear()
    End Sub

    Public Function SaveAs(FileName As String) As Boolean
        File.WriteAllLines(FileName, Lines)
        Return True
    End Function
End Class

Namespace Surfer

    <ProgId("Surfer.App")> Public Class App
        Private ReadOnly Doc As New Journal
        Private Selected As String = ""

        Public Sub FileNew()
            Doc.Clear()
        End Sub

        Public Sub ViewAutoRedraw(Flag As Integer)
        End Sub

        Public Sub ViewRedraw()
        End Sub

        ' Grids column ZCol against columns XCol and YCol (counted from 0) of the comma-separated DataFile: a grid node takes
        ' the mean of the points nearest to it, or is blank (1.70141E+38). More: x and y spacing, or column and row counts,
        ' then the method and the grid file.
        Public Function GridData(DataFile As String, XCol As Integer, YCol As Integer, ZCol As Integer, XMin As Double, XMax As Double, YMin As Double, YMax As Double, ParamArray More() As Object) As Boolean
            Dim Nx = If(Journal.Given(More, 0), CInt((XMax - XMin) / More(0)) + 1, CInt(More(2)))
            Dim Ny = If(Journal.Given(More, 1), CInt((YMax - YMin) / More(1)) + 1, CInt(More(3)))
            If Nx < 2 OrElse Ny < 2 Then Return False
            Dim Sum(Nx - 1, Ny - 1), Count(Nx - 1, Ny - 1) As Double
            For Each Line In File.ReadLines(DataFile)
                Dim F = Line.Split(","c)
                If F.Length > Math.Max(ZCol, Math.Max(XCol, YCol)) AndAlso IsNumeric(F(XCol)) AndAlso IsNumeric(F(YCol)) AndAlso IsNumeric(F(ZCol)) Then
                    Dim i = CInt((Val(F(XCol)) - XMin) / (XMax - XMin) * (Nx - 1)), j = CInt((Val(F(YCol)) - YMin) / (YMax - YMin) * (Ny - 1))
                    If i >= 0 AndAlso i < Nx AndAlso j >= 0 AndAlso j < Ny Then
                        Sum(i, j) += Val(F(ZCol))
                        Count(i, j) += 1
                    End If
                End If
            Next
            Dim Z(Ny - 1)() As Double, Values As New List(Of Double)
            For j = 0 To Ny - 1
                Z(j) = New Double(Nx - 1) {}
                For i = 0 To Nx - 1
                    Z(j)(i) = If(Count(i, j) > 0, Sum(i, j) / Count(i, j), 1.70141E+38)
                    If Count(i, j) > 0 Then Values.Add(Z(j)(i))
                Next
            Next
            If Values.Count = 0 Then Return False
            Dim Row = Function(V() As Double) String.Join(" ", V.Select(Function(X) X.ToString(CultureInfo.InvariantCulture)))
            File.WriteAllLines(CStr(More(5)), {"DSAA", Nx & " " & Ny, Row({XMin, XMax}), Row({YMin, YMax}), Row({Values.Min, Values.Max})}.Concat(Z.Select(Row)))
            Return True
        End Function

        ' More(4) is the level file, More(19) the map's name.
        Public Function MapContour(GridFile As String, ParamArray More() As Object) As Boolean
            If Not File.Exists(GridFile) Then Return False
            Doc.Add("MapContour", GridFile, More)
            Return True
        End Function

        Public Sub [Select](Name As String)
            Selected = Name
        End Sub

        Public Sub Deselect()
            Selected = ""
        End Sub

        Public Sub MapShowAxis(Axis As String, Show As Integer)
            Doc.Add("MapShowAxis", Selected, Axis, Show)
        End Sub

        Public Sub MapAxisGridLines(Axis As String, ParamArray More() As Object)
            Doc.Add("MapAxisGridLines", Selected, Axis, More)
        End Sub

        Public Sub MapAxisScale(Axis As String, ParamArray More() As Object)
            Doc.Add("MapAxisScale", Selected, Axis, More)
        End Sub

        Public Sub MapEditAxis(Axis As String, ParamArray More() As Object)
            Doc.Add("MapEditAxis", Selected, Axis, More)
        End Sub

        Public Sub TransformSel(X As Double, Y As Double, Width As Double, Height As Double)
            Doc.Add("TransformSel", Selected, X, Y, Width, Height)
        End Sub

        Public Function FileSaveAs(FileName As String) As Boolean
            Return Doc.SaveAs(FileName)
        End Function

        Public Sub FileClose(Flag As Integer)
            Doc.Clear()
        End Sub

        Public Sub FileExit(Flag As Integer)
        End Sub
    End Class

End Namespace

Namespace Grapher

    <ProgId("Grapher.Application")> Public Class Application
        Public ReadOnly Documents As New Documents

        Public Sub Visible(Show As Integer)
        End Sub

        Public Sub Quit()
        End Sub
    End Class

    Public Class Documents
        Public Function Add(DocType As Integer) As Document
            Return New Document
        End Function

        Public Sub Close()
        End Sub
    End Class

    Public Class Document
        Private ReadOnly Doc As New Journal

        ' Plots column More(2) against column More(1) (counted from 1) of the comma-separated Worksheet.
        Public Function CreateLinePlot(Graph As String, Name As String, Worksheet As String, ParamArray More() As Object) As Boolean
            Dim X = CInt(More(1)) - 1, Y = CInt(More(2)) - 1
            Doc.Add("CreateLinePlot", Graph, Name, Worksheet, More)
            For Each Line In File.ReadLines(Worksheet)
                Dim F = Line.Split(","c)
                If F.Length > Math.Max(X, Y) AndAlso IsNumeric(F(X)) AndAlso IsNumeric(F(Y)) Then Doc.Add("Point", Graph & ":" & Name, Val(F(X)), Val(F(Y)))
            Next
            Return True
        End Function

        Public Sub EditAxis(Axis As String, ParamArray More() As Object)
            Doc.Add("EditAxis", Axis, More)
        End Sub

        Public Sub EditAxisLabels(Axis As String, ParamArray More() As Object)
            Doc.Add("EditAxisLabels", Axis, More)
        End Sub

        Public Sub SetObjectLineProps(Name As String, ParamArray More() As Object)
            Doc.Add("SetObjectLineProps", Name, More)
        End Sub

        Public Function SaveAs(FileName As String) As Boolean
            Return Doc.SaveAs(FileName)
        End Function
    End Class

End Namespace
