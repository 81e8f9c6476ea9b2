' Stores the distributed-scan switch as the string "On" or "Off", defaulting to "Off". IsEnable
' offers a Boolean view of it that is excluded from XML, so only Enable is written.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CDistributedScanSetting
        Private myEnable As String

        ''' <summary>
        ''' These are private, so callers either go through IsEnable or write exactly these words to
        ''' Enable.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            myEnable = FUNC_STATUS_OFF
        End Sub

        Public Function Copy() As CDistributedScanSetting
            Dim objInfo As New CDistributedScanSetting()
            With objInfo
                .Enable = Enable
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Uses exact ordinal comparison, so "On" and "on" differ even though IsEnable reads both
        ''' as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDistributedScanSetting) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Only exactly "Off" reads as False; any other value, including "on", "" or Nothing, reads
        ''' as True. The setter writes back only the canonical "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
