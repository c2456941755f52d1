''' <summary>
''' Runs the program's start routine, which reads the ini file's application name and ends by
''' returning the refusal "Unsupported User", also stored as the program key.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartReadsTheIniAndEndsAtTheRegistrationRefusal()
        Behind.Run(Sub()
                       Dim Response As String = Global.IBIS2.My.MyProject.Forms.frmMainMenu.SetupMainProgram()
                       Assert.Equal("Unsupported User", Response)
                       Assert.Equal("Unsupported User", State.SoftwareProgramKey)
                       Assert.Equal("IBIS", Setup.SoftwareApplication)
                   End Sub)
    End Sub
End Class
