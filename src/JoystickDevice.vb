''' <summary>
''' Joystick wrapper; the constructor ignores its form, and polling only checks the installed flag.
''' </summary>
Friend Class JoystickDevice

    Public Sub New(ByVal form As System.Windows.Forms.Form)

    End Sub

    Public Function PollJoystick() As Boolean
        If State.JoystickInstalled = True Then

            Try

            Catch
            End Try

        End If
        ' Returns the never-assigned implicit result variable, so this is False.
        Return PollJoystick
    End Function


End Class
