' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library, not to be had here):
' only the members IBIS2 calls, written from its calls. FileListBox and DirListBox are in VB6ListBoxes.vb.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ''' <summary>
        ''' VB6's Format: hands on to Strings.Format, adding what VB6 did that it doesn't: "@" character
        ''' placeholders, numeric formats on numeric strings, digit patterns on strings of (hex) digits
        ''' such as Format(Hex(x), "00"), and VB6 date letters (hh is 0-23, mm after dd is the month).
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If InStr(Style, "@") > 0 AndAlso InStr(Style, "0") = 0 AndAlso InStr(Style, "#") = 0 Then
                Return Place(If(CStr(Expression), ""), Style, "@")
            End If
            If TypeOf Expression Is String AndAlso Style <> "" Then
                Dim s As String = CStr(Expression)
                If s <> "" AndAlso Not s Like "*[!0-9A-F]*" AndAlso Not Style Like "*[!0# ]*" Then Return Place(s, Style, "0#")
                If Not IsNumeric(s) Then Return s
                Expression = CDbl(s)
            ElseIf TypeOf Expression Is Date Then
                Dim f As String = "", hour As Boolean = False
                For Each c As Char In Style
                    If c = "h"c Then
                        c = "H"c
                        hour = True
                    ElseIf c = "m"c AndAlso Not hour Then
                        c = "M"c
                    End If
                    f &= c
                Next
                Style = f
            End If
            Return Strings.Format(Expression, Style)
        End Function

        ' Fills the placeholders (any of Marks) from the right with the characters of s; the leftmost
        ' placeholder takes what is left over. Empty "@" shows a space, empty "0" a zero, empty "#" nothing.
        Private Function Place(ByVal s As String, ByVal Style As String, ByVal Marks As String) As String
            Dim n As Integer = 0, k As Integer = s.Length, r As String = ""
            For Each c As Char In Style
                If Marks.IndexOf(c) >= 0 Then n += 1
            Next
            For i As Integer = Style.Length - 1 To 0 Step -1
                Dim c As Char = Style(i)
                If Marks.IndexOf(c) < 0 Then
                    r = c & r
                    Continue For
                End If
                n -= 1
                If k > 0 Then
                    Dim take As Integer = If(n = 0, k, 1)
                    k -= take
                    r = s.Substring(k, take) & r
                ElseIf c = "@"c Then
                    r = " " & r
                ElseIf c = "0"c Then
                    r = "0" & r
                End If
            Next
            Return r
        End Function

        Public Function GetItemString(ByVal List As ListBox, ByVal Index As Integer) As String
            Return List.GetItemText(List.Items(Index))
        End Function

    End Module

    Public Enum MouseButtonConstants
        LeftButton = 1
    End Enum

    ''' <summary>A VB6 control array: the designer gives each member its index with SetIndex.</summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly Members As New Dictionary(Of Short, T)

        Protected Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal Control As T, ByVal Index As Short)
            Members(Index) = Control
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return Members(Index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)
        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class LabelArray
        Inherits ControlArray(Of Label)
        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class ComboBoxArray
        Inherits ControlArray(Of ComboBox)
        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)
        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

End Namespace
