' Holds a dial type named by three constants, a receive count kept as text, and a nested
' CMultiLinesCircuitMonitorSound. The constructor sets the dial type to DialType_Pb and the count
' to an empty string, and creates the nested object. Copy copies the strings and calls the nested
' object's Copy, so the result has its own monitor-sound instance. Equals compares the two strings
' and then delegates to the nested Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesCircuitParameter
        'Dial Type
        '      <xs:element minOccurs="1" name="DialType" type="xs:string" />
        Public Const DialType_Pb = "Pb"
        Public Const DialType_Pps10 = "Pps10"
        Public Const DialType_Pps20 = "Pps20"

        Private myDialType As String
        ''' <summary>
        ''' The setter does not check the value against the three constants, so any string is
        ''' stored.
        ''' </summary>
        Public Property DialType() As String
            Get
                Return myDialType
            End Get
            Set(ByVal Value As String)
                myDialType = Value
            End Set
        End Property

        'No of Receive
        '      <xs:element minOccurs="1" name="NumberOfReceive" type="xs:string" />
        Private myNumberOfReceive As String
        Public Property NumberOfReceive() As String
            Get
                Return myNumberOfReceive
            End Get
            Set(ByVal Value As String)
                myNumberOfReceive = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="CircuitMonitorSound">
        Private myCircuitMonitorSound As CMultiLinesCircuitMonitorSound
        Public Property CircuitMonitorSound() As CMultiLinesCircuitMonitorSound
            Get
                Return myCircuitMonitorSound
            End Get
            Set(ByVal Value As CMultiLinesCircuitMonitorSound)
                myCircuitMonitorSound = Value
            End Set
        End Property

        ''' <summary>
        ''' The nested object must exist, because Copy and Equals call into it. Setting
        ''' CircuitMonitorSound to Nothing later makes both methods raise NullReferenceException.
        ''' </summary>
        Public Sub New()
            myDialType = DialType_Pb
            myNumberOfReceive = ""
            myCircuitMonitorSound = New CMultiLinesCircuitMonitorSound
        End Sub

        Public Function Copy() As CMultiLinesCircuitParameter
            Dim objInfo As New CMultiLinesCircuitParameter
            With objInfo
                .DialType = DialType
                .NumberOfReceive = NumberOfReceive
                .CircuitMonitorSound = CircuitMonitorSound.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks DialType, then NumberOfReceive, then the nested object, and the first mismatch
        ''' returns False. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitParameter) As Boolean
            With objInfo
                If Not DialType.Equals(.DialType) Then
                    Return False
                End If
                If Not NumberOfReceive.Equals(.NumberOfReceive) Then
                    Return False
                End If
                If Not CircuitMonitorSound.Equals(.CircuitMonitorSound) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
