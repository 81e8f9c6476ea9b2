' Holds receive-side SMTP settings as texts: enable flag, port and timeout, with defaults "True",
' "25" and "300". Copy and Equals go field by field. IsEnable gives a Boolean view over the enable
' text and is left out of XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmtpReceive

        ''' <summary>
        ''' Defaults take effect through the field initializers, so a new instance already carries
        ''' them.
        ''' </summary>
        Private myEnable As String = "True"
        Private myPortNo As String = "25"
        Private myTimeout As String = "300"


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property Timeout() As String
            Get
                Return myTimeout
            End Get
            Set(ByVal Value As String)
                myTimeout = Value
            End Set
        End Property


        Public Function Copy() As CSmtpReceive
            Dim objInfo As New CSmtpReceive()
            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .Timeout = Timeout
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CSmtpReceive) As Boolean
            With objInfo
                ' Each field is compared ordinally and case-sensitively, and the first mismatch
                ' returns False. For example, "True" and "true" count as different here even
                ' though IsEnable reads both as True.
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not Timeout.Equals(.Timeout) Then Return False
            End With
            Return True
        End Function


        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The string-to-Boolean conversion accepts "True" or "False" in any case, and
                ' numeric text too. Any other text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False".
                myEnable = CType(Value, String)
            End Set
        End Property


    End Class

End Namespace
