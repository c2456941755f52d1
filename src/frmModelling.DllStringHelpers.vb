Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.ShapeContainer

Imports NationalInstruments.DAQmx
Imports NationalInstruments
Partial Friend Class frmModelling
    Inherits System.Windows.Forms.Form

' ====================================================================================================================================
' Module for frmModelling with associated utilities
' ====================================================================================================================================
    
' ====================================================================================================================================
	Private Function NullString(ByVal StringLen As Integer) As String
' Create a string to hold a DLL command response
' ------------------------------------------------------------------------------------------------------------------------------------

		Dim sTemp As String
		Dim iCount As Integer
		' Builds a buffer of StringLen null characters for a DLL to write into. 3 gives three
		' vbNullChar, and zero or a negative length gives an empty string because the loop never
		' runs.
		sTemp = ""
        For iCount = 1 To StringLen
            sTemp = sTemp & vbNullChar
        Next
        NullString = sTemp

	End Function
' ====================================================================================================================================
  Private Function VBString(ByVal NullTerminatedString As String) As String
' Convert null terminated string to VB style string (chop it off at the null)
' NB: context within NI DAQ string return values leads to ok results at the null term value despite what is in the buffer
' if it is not a proper string (appears that it returns the buffer up to the null char.
' ------------------------------------------------------------------------------------------------------------------------------------

        Dim sTemp As String
        Dim iCount As Integer
        sTemp = ""
        ' Copies characters up to the first null and drops the rest, so "AB" & vbNullChar & "C"
        ' gives "AB". With no null the whole string comes back.
        For iCount = 0 To NullTerminatedString.Length - 1
            If NullTerminatedString(iCount) = vbNullChar Then Exit For
            sTemp = sTemp & NullTerminatedString(iCount)
        Next
        VBString = sTemp

    End Function

End Class
