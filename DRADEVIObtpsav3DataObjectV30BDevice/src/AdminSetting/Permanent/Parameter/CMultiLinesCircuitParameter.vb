' Groups line settings: a dial type string meant to match the DialType_ constants, a receive-count
' string, and a nested CMultiLinesCircuitMonitorSound object. Copy clones the nested object
' through its own Copy, so the result holds a separate monitor-sound instance. Equals reaches into
' it through that class's typed Equals. Both operations need CircuitMonitorSound to be
' non-Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 回路共有設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesCircuitParameter
        ''' <summary>
        ''' Initialised from DialType_Pb, which is declared below; constants can be used regardless
        ''' of where they are declared, so the default is "Pb".
        ''' </summary>
        Private myDialType As String = DialType_Pb
        ''' <summary>
        ''' The count is kept as text with no parsing and is empty by default.
        ''' </summary>
        Private myNumberOfReceive As String = ""
        Private myCircuitMonitorSound As CMultiLinesCircuitMonitorSound = New CMultiLinesCircuitMonitorSound

        Public Const DialType_Pb As String = "Pb"
        Public Const DialType_Pps10 As String = "Pps10"
        Public Const DialType_Pps20 As String = "Pps20"

        ' ダイヤル種別
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal Value As String)
                myDialType = Value
            End Set
        End Property

        ' 発信/受信回数
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal Value As String)
                myNumberOfReceive = Value
            End Set
        End Property

        ' ダイヤルトーン
        Public Property CircuitMonitorSound() As CMultiLinesCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal Value As CMultiLinesCircuitMonitorSound)
                myCircuitMonitorSound = Value
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CMultiLinesCircuitParameter
            Dim objInfo As New CMultiLinesCircuitParameter

            With objInfo
                .DialType = Me.DialType
                .NumberOfReceive = Me.NumberOfReceive
                ' CMultiLinesCircuitMonitorSound.Copy returns a new instance, so changing the
                ' clone's IsEnable leaves this object's value untouched.
                .CircuitMonitorSound = Me.CircuitMonitorSound.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitParameter) As Boolean
            With objInfo

                If Not DialType.Equals(.DialType) = True Then
                    Return False
                End If

                If Not NumberOfReceive.Equals(.NumberOfReceive) = True Then
                    Return False
                End If

                ' Overload resolution picks the typed Equals of CMultiLinesCircuitMonitorSound,
                ' which compares its Enable text rather than references.
                If Not CircuitMonitorSound.Equals(.CircuitMonitorSound) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
