' A splash form whose load handler builds a version label from Setup values and then hides its
' buttons and both labels. The licence and acknowledgements buttons each read a text file from the
' application folder, line by line, into the activity log. The close button closes the form.
Option Strict On
Option Explicit On
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    Dim IsInitializing As Boolean

    Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The label text is set before the label is hidden, so it is ready if the label is shown
        ' later.
        lblProgramVersion.Text = "Ver: " & Setup.SoftwareVersion & " Build: " & Setup.SoftwareBuildDate & " User: " & Setup.SoftwareUserDetails
        cmdLicence.Visible = False
        cmdAcknowledgements.Visible = False
        cmdClose.Visible = False
        lblProgramVersion.Visible = False
        lblTitle1.Visible = False
    End Sub
    
    Private Sub cmdAcknowledgements_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcknowledgements.Click
        ' The file must sit in the executable's folder; if it is missing, a message is shown
        ' instead.
        Dim FileName As String = My.Application.Info.DirectoryPath & "\" & "People.txt"

        If My.Computer.FileSystem.FileExists(FileName) Then
            Dim readFile As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(FileName)
            While Not readFile.EndOfStream
                ' Each line is logged separately in the log text colour, so the text appears in
                ' the activity log rather than on this form.
                LogActivity(readFile.ReadLine, False, False, False, State.LogTextColour)
            End While
            ' Closing releases the file handle once every line has been read.
            readFile.Close()
            readFile = Nothing
        Else
            DisplayMessage("Acknowledgements file not found.", 0, "Attention")
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdLicence_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLicence.Click
        ' This follows the same read-and-log steps as the acknowledgements handler, but for the
        ' licence file.
        Dim FileName As String = My.Application.Info.DirectoryPath & "\" & "License.txt"

        If My.Computer.FileSystem.FileExists(FileName) Then
            Dim readFile As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(FileName)
            While Not readFile.EndOfStream
                LogActivity(readFile.ReadLine, False, False, False, State.LogTextColour)
            End While
            readFile.Close()
            readFile = Nothing
        Else
            DisplayMessage("Licence file not found.", 0, "Attention")
        End If
    End Sub

End Class
