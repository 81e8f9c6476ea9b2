' Describes the circuit parameters of one line: dial type, receive count and time, monitor sound,
' ring pattern and pause time. The public constants list the allowed dial type and ring pattern
' texts, and the constructor picks "Pb" and "Normal" from them. Copy and Equals cover every
' property and pass the monitor sound to its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class CMultiLinesCircuitParameter
    Public Const DialType_Pb As String = "Pb"
    Public Const DialType_Pps10 As String = "Pps10"
    Public Const DialType_Pps20 As String = "Pps20"

    Public Const RingPattern_Normal As String = "Normal"
    Public Const RingPattern_Single As String = "Single"
    Public Const RingPattern_Double As String = "Double"
    Public Const RingPattern_Triple As String = "Triple"
    Public Const RingPattern_Triple2 As String = "Triple2"
    Public Const RingPattern_DA1 As String = "DA1"
    Public Const RingPattern_DA2 As String = "DA2"
    Public Const RingPattern_DA3 As String = "DA3"
    Public Const RingPattern_DA4 As String = "DA4"



    Public Property DialType As String
    Public Property NumberOfReceive As String
    Public Property TimeOfReceive As String
    <XmlElement("CircuitMonitorSound")> _
    Public Property CircuitMonitorSound As CMultiLinesCircuitMonitorSound
    Public Property RingPattern As String
    ''' <summary>
    ''' The dial pause time, as the SdkLib sends it with the line's parameters.
    ''' </summary>
    Public Property Pausetime As String

    Public Sub New()
        DialType = DialType_Pb
        NumberOfReceive = "0"
        TimeOfReceive = "0"
        CircuitMonitorSound = New CMultiLinesCircuitMonitorSound
        RingPattern = RingPattern_Normal
        ' Pausetime starts empty, while the receive count and time start at "0". Every property
        ' here is text; none is numeric.
        Pausetime = ""
    End Sub
    Public Function Copy() As CMultiLinesCircuitParameter
        Dim target As New CMultiLinesCircuitParameter

        With target
            .DialType = Me.DialType
            .NumberOfReceive = Me.NumberOfReceive
            .TimeOfReceive = Me.TimeOfReceive
            ' The monitor sound goes through its own Copy, while the strings are assigned as they
            ' are.
            .CircuitMonitorSound = Me.CircuitMonitorSound.Copy
            .RingPattern = Me.RingPattern
            .Pausetime = Me.Pausetime

        End With
        Return target
    End Function
    Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitParameter) As Boolean
        With objInfo
            ' These properties are compared ordinally, so a DialType of "pb" does not match
            ' DialType_Pb.
            If Not Me.DialType.Equals(.DialType) Then
                Return False
            End If
            If Not Me.NumberOfReceive.Equals(.NumberOfReceive) Then
                Return False
            End If
            If Not Me.TimeOfReceive.Equals(.TimeOfReceive) Then
                Return False
            End If
            If Not Me.CircuitMonitorSound.Equals(.CircuitMonitorSound) Then
                Return False
            End If
            If Not Me.RingPattern.Equals(.RingPattern) Then
                Return False
            End If
            ' Pausetime uses the shared String.Equals, which treats two Nothing values as equal
            ' and does not throw when either side is Nothing.
            If Not String.Equals(Me.Pausetime, .Pausetime) Then
                Return False
            End If

        End With
        Return True

    End Function
End Class
End Namespace
