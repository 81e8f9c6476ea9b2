' Holds send-side SMTP port and timeout as texts, with defaults "25" and "300", and offers a
' field-by-field Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmtpSend

        ''' <summary>
        ''' Field initializers give every new instance these defaults, including the one Copy
        ''' creates before overwriting them.
        ''' </summary>
        Private myPortNo As String = "25"
        Private myTimeout As String = "300"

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


        Public Function Copy() As CSmtpSend
            Dim objInfo As New CSmtpSend()
            With objInfo
                .PortNo = PortNo
                .Timeout = Timeout
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive text comparison, so "25" and " 25" differ. A Nothing argument
        ''' throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmtpSend) As Boolean
            With objInfo
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not Timeout.Equals(.Timeout) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
