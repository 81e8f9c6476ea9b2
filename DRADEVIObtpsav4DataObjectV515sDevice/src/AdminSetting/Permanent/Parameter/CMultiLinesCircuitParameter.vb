' Groups a dial type, a receive count and a receive interval, all kept as text, with a nested
' CMultiLinesCircuitMonitorSound. Copy and Equals work field by field and hand the nested object
' to its own Copy and Equals, so its case-insensitive rule applies there while the three strings
' here compare exactly. The constructor creates the nested object up front, and both Copy and
' Equals need it to be non-null on this side.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CMultiLinesCircuitParameter

        Private myDialType As String
        Private myNumberOfReceive As String
        Private myTimeOfReceive As String
        ''' <summary>
        ''' Serialized under the element name CircuitMonitorSound through the XmlElement attribute
        ''' on its property.
        ''' </summary>
        Private myCircuitMonitorSound As CMultiLinesCircuitMonitorSound

        ''' <summary>
        ''' Names for the dial-type values; the setter accepts any string, and New picks
        ''' DialType_Pb.
        ''' </summary>
        Public Const DialType_Pb As String = "Pb"
        Public Const DialType_Pps10 As String = "Pps10"
        Public Const DialType_Pps20 As String = "Pps20"


        ''' <summary>
        ''' ダイヤルタイプ
        ''' </summary>
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal Value As String)
                myDialType = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信数
        ''' </summary>
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal value As String)
                myNumberOfReceive = value
            End Set
        End Property

        ''' <summary>
        ''' 受信間隔
        ''' </summary>
        Public Property TimeOfReceive() As String
            Get
                Return myTimeOfReceive
            End Get
            Set(ByVal value As String)
                myTimeOfReceive = value
            End Set
        End Property

        ''' <summary>
        ''' 回線モニター音
        ''' </summary>
        <XmlElement(ElementName:="CircuitMonitorSound")> _
        Public Property CircuitMonitorSound() As CMultiLinesCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal value As CMultiLinesCircuitMonitorSound)
                myCircuitMonitorSound = value
            End Set
        End Property

        Public Sub New()
            myDialType = DialType_Pb
            ' Count and interval are text; Equals compares them as strings, so "0" and "00"
            ' differ.
            myNumberOfReceive = "0"
            myTimeOfReceive = "0"
            myCircuitMonitorSound = New CMultiLinesCircuitMonitorSound
        End Sub

        Public Function Copy() As CMultiLinesCircuitParameter
            Dim objCopyDest As New CMultiLinesCircuitParameter
            With objCopyDest
                .DialType = Me.DialType
                .NumberOfReceive = Me.NumberOfReceive
                .TimeOfReceive = Me.TimeOfReceive
                ' The nested Copy creates a new monitor-sound object, so changes to the copy's
                ' sound leave this instance's untouched; a null CircuitMonitorSound here throws.
                .CircuitMonitorSound = Me.CircuitMonitorSound.Copy
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitParameter) As Boolean
            With objInfo
                If Me.DialType.Equals(.DialType) = False Then Return False
                If Me.NumberOfReceive.Equals(.NumberOfReceive) = False Then Return False
                If Me.TimeOfReceive.Equals(.TimeOfReceive) = False Then Return False
                ' Calls the typed overload, which lower-cases both Enable values, so "On" and "on"
                ' compare equal; a null nested object on either side throws.
                If Me.CircuitMonitorSound.Equals(.CircuitMonitorSound) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
