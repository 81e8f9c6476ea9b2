' Holds a device's box data: the user, relay and bulletin-board box lists plus the box
' configuration. Copy builds a new instance with each part replaced by that part's Copy. Equals
' compares the same four parts in the same order with each part's Equals, so both methods need
' every part non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Box

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' The lists start as new, empty instances, so a fresh object or one deserialized without a
    ''' list element can be copied and compared at once.
    ''' </summary>
    Private myUserBoxList As New CUserBoxList
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    Private myRelayBoxList As New CRelayBoxList
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal Value As CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property

    Private myBulletinBoardBoxList As New CBulletinBoardBoxList
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal Value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property

    Private myBoxConfigurationInfo As New CBoxConfigurationInfo
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' ディープコピー
    ''' </summary>
    ''' <returns>ディープコピーされたオブジェクト</returns>
    Public Function Copy() As CDeviceBox
        ' Each list and the configuration in the result are the objects their own Copy returns,
        ' not this object's references.
        Dim retObj As New CDeviceBox
        With retObj
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' プロパティの比較
    ''' </summary>
    ''' <returns>True 一致した場合 False 一致しなかった場合</returns>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing. The comparison stops at the first part that differs, in the
        ' order user, relay, bulletin board, configuration.
        With objInfo
            If (Me.UserBoxList.Equals(objInfo.UserBoxList) = False) Then Return False
            If (Me.RelayBoxList.Equals(objInfo.RelayBoxList) = False) Then Return False
            If (Me.BulletinBoardBoxList.Equals(objInfo.BulletinBoardBoxList) = False) Then Return False
            If (Me.BoxConfigurationInfo.Equals(objInfo.BoxConfigurationInfo) = False) Then Return False
        End With

        Return True
    End Function

End Class
