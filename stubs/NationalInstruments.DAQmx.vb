' Stands in for National Instruments' NI-DAQmx .NET library (NationalInstruments.DAQmx) and the NI6221 card it drives,
' with only what src/NIDaqMX.vb calls. There is no card: each output holds what was last written to its physical channel
' ("Dev2/ao0", "Dev2/port0"); an input reads what is held under its own name, an analog input "DevN/aiK" reads output
' "DevN/aoK" (a loopback cable), a counter holds its initial count; anything else reads 0 V / 0 counts / all lines low.
Namespace NationalInstruments.DAQmx

    Public Enum TaskAction
        Abort
    End Enum
    Public Enum AITerminalConfiguration
        Rse
    End Enum
    Public Enum AIVoltageUnits
        Volts
    End Enum
    Public Enum AOVoltageUnits
        Volts
    End Enum
    Public Enum SampleClockActiveEdge
        Rising
    End Enum
    Public Enum SampleQuantityMode
        FiniteSamples
        ContinuousSamples
    End Enum
    Public Enum DigitalEdgeStartTriggerEdge
        Rising
    End Enum
    Public Enum ChannelLineGrouping
        OneChannelForAllLines
    End Enum
    Public Enum CICountEdgesActiveEdge
        Rising
    End Enum
    Public Enum CICountEdgesCountDirection
        CountUp
    End Enum

    ' What the card holds per physical channel: the last sample or waveform written, or a counter's count.
    Friend Module Card
        Friend ReadOnly Held As New Dictionary(Of String, Double())

        Friend Function Read(Channel As String, Sample As Integer) As Double
            Dim Values() As Double = Nothing
            If Held.TryGetValue(Channel.Replace("/ai", "/ao"), Values) Then Return Values(Sample Mod Values.Length)
            Return 0
        End Function

        Friend Sub Write(Task As Task, Values() As Double)
            For Each Channel In Task.AOChannels.Names
                Held(Channel) = Values
            Next
        End Sub
    End Module

    Public Class Task
        Public ReadOnly Stream As DaqStream
        ' A task keeps one list of channels, whatever their kind.
        Public ReadOnly AIChannels, AOChannels, DIChannels, DOChannels, CIChannels As ChannelCollection
        Public ReadOnly Timing As New Timing
        Public ReadOnly Triggers As New TriggerCollection

        Public Sub New()
            Stream = New DaqStream(Me)
            AIChannels = New ChannelCollection
            AOChannels = AIChannels : DIChannels = AIChannels : DOChannels = AIChannels : CIChannels = AIChannels
        End Sub

        ' Starting a counting task sets its counters back to their initial count.
        Public Sub Start()
            For Each Counter In CIChannels.Counters.Values
                Card.Held(Counter.PhysicalName) = {CDbl(Counter.InitialCount)}
            Next
        End Sub

        Public Sub [Stop]()
        End Sub

        Public Sub Control(Action As TaskAction)
        End Sub

        Public Sub WaitUntilDone()
        End Sub
    End Class

    Public Class DaqStream
        Friend ReadOnly Task As Task

        Friend Sub New(Owner As Task)
            Task = Owner
        End Sub
    End Class

    Public Class ChannelCollection
        Friend ReadOnly Names As New List(Of String)
        Friend ReadOnly Counters As New Dictionary(Of String, CIChannel)

        ' Physical channels come as a comma-separated list; as on the card, a channel is taken once per task.
        Private Sub Add(Physical As String)
            For Each Name In Physical.Split(","c)
                If Names.Contains(Name) Then Throw New InvalidOperationException(Name & " is already in the task.")
                Names.Add(Name)
            Next
        End Sub

        Public Sub CreateVoltageChannel(Physical As String, Name As String, Terminal As AITerminalConfiguration, Minimum As Double, Maximum As Double, Units As AIVoltageUnits)
            Add(Physical)
        End Sub

        Public Sub CreateVoltageChannel(Physical As String, Name As String, Minimum As Double, Maximum As Double, Units As AOVoltageUnits)
            Add(Physical)
        End Sub

        Public Sub CreateChannel(Lines As String, Name As String, Grouping As ChannelLineGrouping)
            Add(Lines)
        End Sub

        Public Sub CreateCountEdgesChannel(Counter As String, Name As String, Edge As CICountEdgesActiveEdge, InitialCount As Long, Direction As CICountEdgesCountDirection)
            Add(Counter)
            Counters(Name) = New CIChannel With {.PhysicalName = Counter, .InitialCount = InitialCount}
            Card.Held(Counter) = {CDbl(InitialCount)}
        End Sub

        Default Public ReadOnly Property Item(Name As String) As CIChannel
            Get
                Return Counters(Name)
            End Get
        End Property
    End Class

    Public Class CIChannel
        Public CountEdgesTerminal As String = ""
        Friend PhysicalName As String
        Friend InitialCount As Long
    End Class

    Public Class Timing
        Public Sub ConfigureSampleClock(Source As String, Rate As Double, Edge As SampleClockActiveEdge, Mode As SampleQuantityMode, SamplesPerChannel As Long)
        End Sub
    End Class

    Public Class TriggerCollection
        Public ReadOnly StartTrigger As New StartTrigger
    End Class

    Public Class StartTrigger
        Public Sub ConfigureDigitalEdgeTrigger(Source As String, Edge As DigitalEdgeStartTriggerEdge)
        End Sub
        Public Sub ConfigureNone()
        End Sub
    End Class

    ' Sample s of each channel is sample s of what its output holds, repeated if shorter.
    Public Class AnalogMultiChannelReader
        Private ReadOnly Task As Task

        Public Sub New(Stream As DaqStream)
            Task = Stream.Task
        End Sub

        Public Function ReadMultiSample(Samples As Integer) As Double(,)
            Dim Names = Task.AIChannels.Names
            Dim Data(Names.Count - 1, Samples - 1) As Double
            For Channel = 0 To Names.Count - 1
                For Sample = 0 To Samples - 1
                    Data(Channel, Sample) = Card.Read(Names(Channel), Sample)
                Next
            Next
            Return Data
        End Function
    End Class

    Public Class AnalogSingleChannelWriter
        Private ReadOnly Task As Task

        Public Sub New(Stream As DaqStream)
            Task = Stream.Task
        End Sub

        Public Sub WriteSingleSample(AutoStart As Boolean, Value As Double)
            Card.Write(Task, {Value})
        End Sub

        Public Sub WriteMultiSample(AutoStart As Boolean, Values() As Double)
            Card.Write(Task, CType(Values.Clone(), Double()))
        End Sub
    End Class

    Public Class DigitalSingleChannelWriter
        Private ReadOnly Task As Task

        Public Sub New(Stream As DaqStream)
            Task = Stream.Task
        End Sub

        Public Sub WriteSingleSamplePort(AutoStart As Boolean, Value As Integer)
            Card.Write(Task, {CDbl(Value)})
        End Sub
    End Class

    Public Class DigitalSingleChannelReader
        Private ReadOnly Task As Task

        Public Sub New(Stream As DaqStream)
            Task = Stream.Task
        End Sub

        Public Function ReadSingleSamplePortByte() As Byte
            Return If(Task.DIChannels.Names.Count = 0, 0, CByte(Card.Read(Task.DIChannels.Names(0), 0)))
        End Function
    End Class

    Public Class CounterReader
        Private ReadOnly Task As Task

        Public Sub New(Stream As DaqStream)
            Task = Stream.Task
        End Sub

        Public Function ReadSingleSampleInt32() As Integer
            Return If(Task.CIChannels.Names.Count = 0, 0, CInt(Card.Read(Task.CIChannels.Names(0), 0)))
        End Function
    End Class

End Namespace
