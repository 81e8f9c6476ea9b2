Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Box count settings for each box type: relay, user and bulletin board, matching the BoxType_
    ''' constants in CBoxAttribute.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
        Public Class CBoxConfiguration
        ' Variables
        Private myRelay As New CBoxConfigurationSetting()
        ''' <summary>
        ''' All three are created here, so a new instance can be copied and compared without setting
        ''' them first.
        ''' </summary>
        Private myUser As New CBoxConfigurationSetting()
        Private myBulletinBoard As New CBoxConfigurationSetting()

        ' Functions
        ''' <summary>
        ''' Relay  Property
        ''' </summary>
        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return Me.myRelay
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                Me.myRelay = Value
            End Set
        End Property
        ''' <summary>
        ''' User  Property
        ''' </summary>
        Public Property User() As CBoxConfigurationSetting
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                Me.myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' BulletinBoard  Property
        ''' </summary>
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return Me.myBulletinBoard
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                Me.myBulletinBoard = Value
            End Set
        End Property


        ''' <summary>
        ''' Copy of this instance.
        ''' </summary>
        Public Function Copy() As CBoxConfiguration
            Dim objDest As New CBoxConfiguration()

            With objDest
                ' Each setting is copied separately, so the copy shares none of them with this
                ' instance.
                .Relay = Me.Relay.Copy
                .User = Me.User.Copy
                .BulletinBoard = Me.BulletinBoard.Copy

            End With

            Return objDest
        End Function

        ''' <summary>
        ''' Compares two CBoxConfiguration objects. 
        ''' The result specifies whether the values of both objects are equal.
        ''' </summary>
        ''' <param name="objInfo">Object to compare</param>
        ''' <returns>true if the given CBoxConfiguration is equal to this instance</returns>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean

            With objInfo
                ' All three settings must match, and the first difference returns False.
                If Me.Relay.Equals(.Relay) = False Then Return False
                If Me.User.Equals(.User) = False Then Return False
                If Me.BulletinBoard.Equals(.BulletinBoard) = False Then Return False

            End With

            Return True

        End Function
    End Class
End Namespace
