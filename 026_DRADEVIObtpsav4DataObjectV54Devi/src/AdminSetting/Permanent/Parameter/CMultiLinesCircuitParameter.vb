Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CMultiLinesCircuitParameter
        ''' <summary>
        ''' DialType is meant to hold one of the DialType_ constants, but the setter accepts any
        ''' text.
        ''' </summary>
        Private myDialType As String
        Private myNumberOfReceive As String
        Private myTimeOfReceive As String
        Private myCircuitMonitorSound As CMultiLinesCircuitMonitorSound

        Public Const DialType_Pb As String = "Pb"
        Public Const DialType_Pps10 As String = "Pps10"
        Public Const DialType_Pps20 As String = "Pps20"

        Public Property DialType() As String
            Get
                Return Me.myDialType
            End Get
            Set(ByVal Value As String)
                Me.myDialType = Value
            End Set
        End Property

        Public Property NumberOfReceive() As String
            Get
                Return Me.myNumberOfReceive
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfReceive = Value
            End Set
        End Property

        Public Property TimeOfReceive() As String
            Get
                Return Me.myTimeOfReceive
            End Get
            Set(ByVal Value As String)
                Me.myTimeOfReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' The explicit element name keeps the XML unchanged if this property is renamed.
        ''' </summary>
        <XmlElement(ElementName:="CircuitMonitorSound")> _
        Public Property CircuitMonitorSound() As CMultiLinesCircuitMonitorSound
            Get
                Return Me.myCircuitMonitorSound
            End Get
            Set(ByVal value As CMultiLinesCircuitMonitorSound)
                Me.myCircuitMonitorSound = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' XmlSerializer runs this constructor before reading, so missing elements keep these
            ' defaults. CircuitMonitorSound is created here so that Copy and Equals can call into
            ' it.
            Me.myDialType = CMultiLinesCircuitParameter.DialType_Pb
            Me.myNumberOfReceive = "0"
            Me.myTimeOfReceive = "0"
            Me.myCircuitMonitorSound = New CMultiLinesCircuitMonitorSound
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMultiLinesCircuitParameter
            Dim sendObj As New CMultiLinesCircuitParameter
            With sendObj
                .DialType = Me.DialType
                .NumberOfReceive = Me.NumberOfReceive
                .TimeOfReceive = Me.TimeOfReceive
                ' The monitor sound goes through its own Copy, which lower-cases Enable.
                .CircuitMonitorSound = Me.CircuitMonitorSound.Copy()
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitParameter) As Boolean
            ' objInfo must not be Nothing. The string fields are compared case-sensitively, but
            ' the monitor sound ignores case.
            With objInfo
                If Not Me.DialType.Equals(.DialType) Then Return False
                If Not Me.NumberOfReceive.Equals(.NumberOfReceive) Then Return False
                If Not Me.TimeOfReceive.Equals(.TimeOfReceive) Then Return False
                If Not Me.CircuitMonitorSound.Equals(.CircuitMonitorSound) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
