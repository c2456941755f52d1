Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Every test runs on one thread, since VB's default form instances are kept per thread, and
''' begins behind the registration check: it sets up what SetupMainProgram sets after ValidUser,
''' from the shipped Ibis.ini, Motion.ini and Default.tst, in simulation.
''' </summary>
Public Module Behind

    Public ReadOnly AppFolder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c) & "/"
    ''' <summary>Prompts of the program's message boxes, in order, since the last Run.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Buttons to press on the next message boxes (cmdYes, cmdNo…); else the first shown.</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>Paths to choose in the next open/save dialogs; with none left a dialog is cancelled.</summary>
    Public ReadOnly Files As New Queue(Of String)
    ''' <summary>Texts to enter in the next input boxes (VB's InputBox); with none left one is cancelled.</summary>
    Public ReadOnly Inputs As New Queue(Of String)
    ''' <summary>The printer behind the program's print dialog, which is answered OK; it keeps the pages.</summary>
    Public ReadOnly Printer As New Paper
    Private Shipped As Dictionary(Of String, Byte())
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private Worker As Thread
    Private WithEvents Answerer As System.Windows.Forms.Timer

    Public Sub Run(ByVal Job As Action)
        SyncLock Work
            If Worker Is Nothing Then
                Worker = New Thread(Sub()
                                        For Each Item In Work.GetConsumingEnumerable()
                                            Item()
                                        Next
                                    End Sub)
                Worker.IsBackground = True
                Worker.SetApartmentState(ApartmentState.STA)
                Worker.Start()
            End If
        End SyncLock
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Prepare()
                         Job()
                     Catch ex As Exception
                         Failure = ex
                     Finally
                         Done.Set()
                     End Try
                 End Sub)
        Done.Wait()
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    Private Sub Prepare()
        Dim Names() As String = {"Ibis.ini", "Motion.ini", "Default.tst"}
        If Shipped Is Nothing Then
            Shipped = New Dictionary(Of String, Byte())
            For Each Name In Names
                Shipped(Name) = File.ReadAllBytes(AppFolder & Name)
            Next
            Answerer = New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
        End If
        For Each Name In Names
            File.WriteAllBytes(AppFolder & Name, Shipped(Name))
        Next
        ' No window of an earlier test stays open: the program tests which windows are open.
        ' The four plot windows are the program's own lasting objects: they are only hidden.
        For Each Open In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf Open Is frmPlot Then Open.Hide() Else Open.Dispose()
        Next
        Messages.Clear()
        Answers.Clear()
        Files.Clear()
        Inputs.Clear()
        Global.IBIS2.My.MyProject.Forms.frmMainMenu.PrintDocument1.PrintController = Printer
        Printer.Pages.Clear()
        gblProcessCancelled = False
        gblUserCancelled = False
        ' As at the start, no contact is recorded (an earlier test may have left the indenter on the surface).
        State.IndenterPosition = ""
        ' SetupMainProgram, in the order it runs, less the splash and the check itself.
        InitialiseSoftwareInterface()
        My.Computer.FileSystem.CurrentDirectory = AppFolder
        State.TestINIFile = AppFolder & "Ibis.ini"
        ReadInstrumentParameters(State.TestINIFile, True)
        Setup.SoftwareUserDetails = GetUserName()
        State.SoftwareSecurityAccess = "Admin"
        State.SoftwareProgramKey = "Valid User"
        ReadMotionParameters(AppFolder & "Motion.ini", False)
        ResetScanFileArray()
        State.TestParameterFile = AppFolder & "Default.tst"
        ReadTestParameters(State.TestParameterFile, True)
        State.TestScanFile = ""
        State.TestLogFile = GetBaseName(State.TestParameterFile, ".") & ".log"
        If Not Directory.Exists(Setup.SoftwareDataFolder) Then Setup.SoftwareDataFolder = AppFolder
        InterfaceSettingsDefine()
        Setup.InstrumentHardwareFitted = False
        State.LogTextColour = Color.DarkOrange
        ForceSensor.CheckRange("Force", ForceSensor.RangeMultiplierA, True)
        DepthSensor.CheckRange("Depth", DepthSensor.RangeMultiplierA, True)
        If Not State.StageError Then
            ResetStageMovement("X") : ResetStageMovement("Y") : ResetStageMovement("Z") : ResetStageMovement("T")
        End If
        ' frmMainMenu_Load for a valid user.
        State.SoftwareDataLimit = 999
    End Sub

    ' Presses a button of the program's message box, or answers its file dialogs, while shown modally.
    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        Dim Menu = Global.IBIS2.My.MyProject.Forms.frmMainMenu
        AnswerFileDialog(Menu.dlgFileFolderOpen)
        AnswerFileDialog(Menu.dlgFileFolderSave)
        AnswerInputBox()
        AnswerPrintDialog(Menu.DlgPrintDialog)
        Dim Box = Global.IBIS2.My.MyProject.Forms.frm_MessageBox
        If Not Box.Visible OrElse Not Box.Modal Then Exit Sub
        Messages.Add(Box.lblPrompt.Text)
        Dim Name As String = If(Answers.Count > 0, Answers.Dequeue(), "")
        For Each Button In {Box.cmdOK, Box.cmdYes, Box.cmdRetry, Box.cmdAbort, Box.cmdIgnore, Box.cmdNo, Box.cmdCancel}
            If (Name = "" And Button.Visible) Or Button.Name = Name Then
                Button.PerformClick()
                Exit Sub
            End If
        Next
    End Sub

    ' VB's InputBox is, under Mono, a plain Form with a prompt label, a text box and OK/Cancel buttons.
    Private Sub AnswerInputBox()
        For Each Box As Form In Application.OpenForms
            If Box.GetType() Is GetType(Form) AndAlso Box.Modal AndAlso Box.Visible AndAlso Box.AcceptButton IsNot Nothing Then
                Messages.Add(Box.Controls.OfType(Of Label)().First().Text)
                If Inputs.Count > 0 Then
                    Box.Controls.OfType(Of TextBox)().First().Text = Inputs.Dequeue()
                    CType(Box.AcceptButton, Button).PerformClick()
                Else
                    CType(Box.CancelButton, Button).PerformClick()
                End If
                Exit Sub
            End If
        Next
    End Sub
    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Private Sub AnswerFileDialog(ByVal Dialog As FileDialog)
        Dim DialogForm As Form = GetType(CommonDialog).GetField("form", Hidden).GetValue(Dialog)
        If DialogForm Is Nothing OrElse Not DialogForm.Visible Then Exit Sub
        If Files.Count = 0 Then
            DialogForm.DialogResult = DialogResult.Cancel
        Else
            If TypeOf Dialog Is SaveFileDialog Then CType(Dialog, SaveFileDialog).OverwritePrompt = False
            CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Dialog), ComboBox).Text = Files.Dequeue()
            CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(Dialog), Button).PerformClick()
        End If
    End Sub

    Private Sub AnswerPrintDialog(ByVal Dialog As PrintDialog)
        Dim DialogForm As Form = GetType(CommonDialog).GetField("form", Hidden).GetValue(Dialog)
        If DialogForm Is Nothing OrElse Not DialogForm.Visible Then Exit Sub
        CType(GetType(PrintDialog).GetField("accept_button", Hidden).GetValue(Dialog), Button).PerformClick()
    End Sub
End Module
