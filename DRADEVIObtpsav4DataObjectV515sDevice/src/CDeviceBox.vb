' Holds a device's box data as one XML-serializable object: user boxes, relay boxes,
' bulletin-board boxes and the shared box configuration. Its Copy and Equals apply each member's
' own Copy and Equals in the same order.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CDeviceBox
    Private myUserBoxList As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CUserBoxList                       ' User Box - There is more than one.
    Private myRelayBoxList As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CRelayBoxList                      ' Relay Box - list
    Private myBulletinBoardBoxList As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBulletinBoardBoxList                                  ' BulletinBoard Box - There is more than one.
    ''' <summary>
    ''' A single configuration object rather than a list, copied and compared alongside the three
    ''' lists.
    ''' </summary>
    Private myBoxConfigurationInfo As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBoxConfigurationInfo


    Public Property UserBoxList() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    Public Property RelayBoxList() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property

    Public Property BulletinBoardBoxList() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property

    Public Property BoxConfigurationInfo() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' A parameterless constructor for XmlSerializer. The members come from the field initializers.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies each list and the configuration through their own Copy, so none of them may be
    ''' Nothing.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim setData As New CDeviceBox
        With setData
            .UserBoxList = UserBoxList.Copy
            .RelayBoxList = RelayBoxList.Copy
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy
        End With
        Return setData

    End Function

    ''' <summary>
    ''' Stops at the first differing member. Whether list order matters is decided by each list
    ''' type's Equals. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            If UserBoxList.Equals(.UserBoxList) = False Then Return False
            If RelayBoxList.Equals(.RelayBoxList) = False Then Return False
            If BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
            If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
        End With
        Return True

    End Function

End Class
