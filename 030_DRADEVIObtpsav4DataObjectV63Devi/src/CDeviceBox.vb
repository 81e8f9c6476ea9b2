''' <summary>
''' Device Box Class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' User Box List Information
    ''' </summary>
    ''' <remarks>bInfoMode = "ListSet"</remarks>
    Private myUserBoxList As New Box.CUserBoxList

    ''' <summary>
    ''' Relay Box List Information
    ''' </summary>
    Private myRelayBoxList As New Box.CRelayBoxList

    ''' <summary>
    ''' 掲示板ボックス
    ''' </summary>
    Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList

    ''' <summary>
    ''' for compatibility Multi device for box setting O5
    ''' </summary>
    Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo

#Region "Property"
    ''' <summary>
    ''' User Box List Information
    ''' </summary>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            Me.myUserBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' Relay Box List Information
    ''' </summary>
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal Value As Box.CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' 掲示板ボックス
    ''' </summary>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal Value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' for compatibility Multi device for box setting O5
    ''' </summary>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property

#End Region

#Region "Copy Method"
    ''' <summary>
    ''' Copy 
    ''' </summary>
    Public Function Copy() As CDeviceBox
        ' Deep copy of the three box lists and the box configuration, each through its own
        ' Copy. A member set to Nothing makes this throw. A new member needs a line here and
        ' in Equals.
        Dim objInfo As New CDeviceBox()
        With objInfo
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With
        Return objInfo
    End Function
#End Region

#Region "Equal Method"
    ''' <summary>
    ''' Equal
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' Compares the four members in order and returns False at the first difference.
        ' Passing Nothing throws instead of returning False. This is Overloads and not
        ' Overrides, so Object.Equals keeps reference equality.
        With objInfo
            If Not Me.UserBoxList.Equals(.UserBoxList) Then Return False
            If Not Me.RelayBoxList.Equals(.RelayBoxList) Then Return False
            If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then Return False
            If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
