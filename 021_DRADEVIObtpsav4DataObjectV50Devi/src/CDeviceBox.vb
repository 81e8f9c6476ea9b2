''' <summary>
''' Collects a device's box data as four parts: user, relay and bulletin-board box lists plus the
''' box configuration. The constructor creates all four, and Copy and Equals treat them one at a
''' time in that order.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CDeviceBox
#Region "プロパティ"

    ''' <summary>
    ''' These fields are set in the constructor rather than here. The properties read and write them
    ''' through Me with no checks, so a setter given Nothing leaves that part Nothing.
    ''' </summary>
    Private myUserBoxList As Box.CUserBoxList
    Private myRelayBoxList As Box.CRelayBoxList
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo

    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal value As Box.CUserBoxList)
            Me.myUserBoxList = value
        End Set
    End Property

    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal value As Box.CRelayBoxList)
            Me.myRelayBoxList = value
        End Set
    End Property

    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = value
        End Set
    End Property

    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal value As Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = value
        End Set
    End Property

#End Region


#Region "初期化メソッド"
    Public Sub New()
        Me.myUserBoxList = New Box.CUserBoxList
        Me.myRelayBoxList = New Box.CRelayBoxList
        Me.myBulletinBoardBoxList = New Box.CBulletinBoardBoxList
        Me.myBoxConfigurationInfo = New Box.CBoxConfigurationInfo
    End Sub
#End Region

#Region "データ複製用メソッド"
    ''' <summary>
    ''' Each list and the configuration are replaced by their own Copy, so the result does not share
    ''' those objects with this instance.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim objInfo As New CDeviceBox
        With objInfo
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares the three lists first and the configuration last, returning False at the first
    ''' mismatch. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then Return False
            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then Return False
            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
