' Holds the SMTP receive settings as strings: an enable flag, a port and a timeout, defaulting to
' "True", "25" and "300". Port 25 is the standard SMTP port. IsEnable is excluded from XML and
' converts the flag through CBool, while Copy and Equals handle the three strings field by field.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmtpReceive

        ''' <summary>
        ''' Reception starts enabled, unlike the "False" defaults used by the other enable flags in
        ''' this namespace.
        ''' </summary>
        Private myEnable As String = "True"
        ''' <summary>
        ''' Port and timeout are kept as text and never parsed here, so a non-numeric value is
        ''' stored and compared exactly as given.
        ''' </summary>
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
            Dim stObj As New CSmtpReceive
            With stObj
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .Timeout = Me.Timeout
            End With
            Copy = stObj
        End Function

        ''' <summary>
        ''' The comparison is ordinal text, so "25" and "025" differ even though they name the same
        ''' port; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmtpReceive) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.Timeout.Equals(.Timeout) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Expects Boolean text such as the "True"/"False" that CStr writes in the setter;
                ' other text raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
