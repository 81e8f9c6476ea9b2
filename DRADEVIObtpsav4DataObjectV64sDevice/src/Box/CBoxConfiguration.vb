' Groups three box-count settings, one each for relay, user and bulletin-board boxes, for XML
' serialization under the Box namespace. Each setting is created with the instance. Copy and
' Equals walk the three settings and delegate to CBoxConfigurationSetting.Copy and Equals. The
' parent's handling of empty or differing counts is therefore exactly that of the setting class.
Namespace Box

    ''' <summary>
    ''' Box Setting Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
        Public Class CBoxConfiguration

#Region " Values "
        ''' <summary>
        ''' Relay
        ''' </summary>
        ''' <remarks></remarks>
        Private myRelay As New CBoxConfigurationSetting
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <remarks></remarks>
        Private myUser As New CBoxConfigurationSetting
        ''' <summary>
        ''' Bulletin Board
        ''' </summary>
        ''' <remarks></remarks>
        Private myBulletinBoard As New CBoxConfigurationSetting
#End Region

#Region " Properties "
        ''' <summary>
        ''' Relay
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return (myRelay)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                ' The setters accept Nothing, but Copy and Equals dereference all three settings.
                ' Each must therefore hold an instance whenever those methods are called.
                myRelay = Value
            End Set
        End Property
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As CBoxConfigurationSetting
            Get
                Return (myUser)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Bulletin Board
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return (myBulletinBoard)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myBulletinBoard = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfiguration
            ' The new instance starts with three fresh settings, which are then replaced by copies
            ' of this instance's settings.
            Dim objBoxConfiguration As New CBoxConfiguration

            ' Each setting is copied rather than shared, so editing the copy's counts leaves this
            ' instance unchanged.
            With objBoxConfiguration
                'PROPERTY
                .Relay = Relay.Copy()
                .User = User.Copy()
                .BulletinBoard = BulletinBoard.Copy()
            End With

            Return (objBoxConfiguration)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            ' objInfo must not be Nothing. Settings are compared in relay, user, bulletin-board
            ' order, and the first mismatch returns False. For example, equal relay counts but
            ' user counts of "5" against "10" return False before the bulletin board is checked.
            With objInfo
                If Relay.Equals(objInfo.Relay) = False Then Return False
                If User.Equals(objInfo.User) = False Then Return False
                If BulletinBoard.Equals(objInfo.BulletinBoard) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace
