' Groups three CBoxConfigurationSetting objects, one each for relay, user and bulletin-board
' boxes. Copy and Equals pass each part to that class's own Copy and Equals, which duplicate and
' compare its two strings.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CBoxConfiguration
        '-----------------------------------------
        ' コンストラクタ
        '-----------------------------------------
        Public Sub New()
            ' Creating all three parts here keeps Copy and Equals from dereferencing Nothing on a
            ' new instance. A setter given Nothing would undo that.
            myRelay = New CBoxConfigurationSetting
            myUser = New CBoxConfigurationSetting
            myBulletinBoard = New CBoxConfigurationSetting
        End Sub

        ''' <summary>
        ''' Each part is replaced by a new CBoxConfigurationSetting, so changing a count on the copy
        ''' leaves this instance unchanged.
        ''' </summary>
        Public Function Copy() As CBoxConfiguration
            Dim cln As New CBoxConfiguration
            With cln
                .Relay = Me.Relay.Copy
                .User = Me.User.Copy
                .BulletinBoard = Me.BulletinBoard.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Checks Relay, then User, then BulletinBoard, returning False at the first part that
        ''' differs. The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            With objInfo
                If Me.Relay.Equals(objInfo.Relay) = False Then Return False
                If Me.User.Equals(objInfo.User) = False Then Return False
                If Me.BulletinBoard.Equals(objInfo.BulletinBoard) = False Then Return False
            End With
            Return True
        End Function


        Private myRelay As CBoxConfigurationSetting
        Private myUser As CBoxConfigurationSetting
        Private myBulletinBoard As CBoxConfigurationSetting

        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return myRelay
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myRelay = Value
            End Set
        End Property
        Public Property User() As CBoxConfigurationSetting
            Get
                Return myUser
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myUser = Value
            End Set
        End Property
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return myBulletinBoard
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myBulletinBoard = Value
            End Set
        End Property
    End Class
End Namespace
