' Groups three box count settings, for relay, user and bulletin board boxes, into one serializable
' object. The constructor creates all three, so Copy, which calls Copy on each, and Equals, which
' compares each pair in turn, can use them without null checks.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV54.Device.Box")> Public Class CBoxConfiguration
#Region "Field"
        Private myRelay As CBoxConfigurationSetting
        Private myUser As CBoxConfigurationSetting
        Private myBulletinBoard As CBoxConfigurationSetting
#End Region

#Region "Properties"
        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return myRelay
            End Get
            Set(ByVal value As CBoxConfigurationSetting)
                myRelay = value
            End Set
        End Property
        Public Property User() As CBoxConfigurationSetting
            Get
                Return myUser
            End Get
            Set(ByVal value As CBoxConfigurationSetting)
                myUser = value
            End Set
        End Property
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return myBulletinBoard
            End Get
            Set(ByVal value As CBoxConfigurationSetting)
                myBulletinBoard = value
            End Set
        End Property
#End Region

        Public Sub New()
            myRelay = New CBoxConfigurationSetting
            myUser = New CBoxConfigurationSetting
            myBulletinBoard = New CBoxConfigurationSetting
        End Sub

        Public Function Copy() As CBoxConfiguration
            Dim retObj As New CBoxConfiguration
            With retObj
                ' Each setting is replaced by its own Copy, so the result shares no
                ' CBoxConfigurationSetting instance with this one.
                .Relay = Me.Relay.Copy
                .User = Me.User.Copy
                .BulletinBoard = Me.BulletinBoard.Copy
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            ' objInfo must not be Nothing. The comparison stops at the first differing setting,
            ' checked in the order Relay, User, BulletinBoard.
            With objInfo
                If Not (Me.Relay.Equals(.Relay)) Then Return False
                If Not (Me.User.Equals(.User)) Then Return False
                If Not (Me.BulletinBoard.Equals(.BulletinBoard)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
