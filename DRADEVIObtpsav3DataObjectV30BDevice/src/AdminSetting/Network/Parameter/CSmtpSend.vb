' Holds the outgoing SMTP port and timeout as strings, defaulting to "25" and "300". Copy builds a
' fresh instance from both values, and Equals compares them ordinally.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmtpSend

        ''' <summary>
        ''' There is no enable flag or Boolean wrapper here, and both values are plain text that
        ''' this class never validates or parses.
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
            Dim stObj As New CSmtpSend
            With stObj
                .PortNo = Me.PortNo
                .Timeout = Me.Timeout
            End With
            ' Assigning to the function name supplies the return value.
            Copy = stObj
        End Function

        ''' <summary>
        ''' The comparison is text only, so "300" and " 300" are unequal; objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmtpSend) As Boolean
            With objInfo
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.Timeout.Equals(.Timeout) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
