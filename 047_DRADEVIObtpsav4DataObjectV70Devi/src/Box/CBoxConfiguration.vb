' Holds three box-count settings, one each for relay, user and bulletin-board boxes, and gives
' them value behaviour. The constructor fills every slot with a fresh setting, Copy builds a new
' object holding a copy of each setting, and Equals compares the three settings in a fixed order.
' Copy and Equals both call members on each slot, so a slot set to Nothing through its property
' makes them throw.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CBoxConfiguration

    Private myRelay As CBoxConfigurationSetting
    Private myUser As CBoxConfigurationSetting
    Private myBulletinBoard As CBoxConfigurationSetting

    Public Property Relay() As CBoxConfigurationSetting
        Get
            Return Me.myRelay
        End Get
        Set(ByVal Value As CBoxConfigurationSetting)
            Me.myRelay = Value
        End Set
    End Property

    Public Property User() As CBoxConfigurationSetting
        Get
            Return Me.myUser
        End Get
        Set(ByVal Value As CBoxConfigurationSetting)
            Me.myUser = Value
        End Set
    End Property

    Public Property BulletinBoard() As CBoxConfigurationSetting
        Get
            Return Me.myBulletinBoard
        End Get
        Set(ByVal Value As CBoxConfigurationSetting)
            Me.myBulletinBoard = Value
        End Set
    End Property

    ''' <summary>
    ''' Creating each setting here means Copy and Equals never meet an empty slot on a freshly built
    ''' object.
    ''' </summary>
    Public Sub New()
        myRelay = New CBoxConfigurationSetting
        myUser = New CBoxConfigurationSetting
        myBulletinBoard = New CBoxConfigurationSetting
    End Sub

    Public Function Copy() As CBoxConfiguration
        Dim target As New CBoxConfiguration

        ' These copies replace the settings that the target's constructor just made, so the result
        ' shares no setting object with this instance.
        target.Relay = Relay.Copy
        target.User = User.Copy
        target.BulletinBoard = BulletinBoard.Copy

        Copy = target
    End Function

    ''' <summary>
    ''' Returns False at the first differing setting, checking relay, then user, then bulletin
    ''' board. A Nothing objInfo raises an exception rather than returning False, because the With
    ''' block reads its members directly.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
        With objInfo
            If Not Me.Relay.Equals(.Relay) Then
                Equals = False
            ElseIf Not Me.User.Equals(.User) Then
                Equals = False
            ElseIf Not Me.BulletinBoard.Equals(.BulletinBoard) Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class
End Namespace
