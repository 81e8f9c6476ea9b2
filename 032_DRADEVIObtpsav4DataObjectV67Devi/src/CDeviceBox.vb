' Holds a device's box data (user, relay and bulletin board box lists plus the general box
' configuration) as one XML-serializable object. Every part is field-initialized, and Copy and
' Equals go through the four parts in the same order. Copy calls each part's Copy on a new
' instance, and Equals returns False at the first part whose Equals fails.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV67.Device")> _
Public Class CDeviceBox
    '-----------------------------------------------------------------------------
    '    Property
    '-----------------------------------------------------------------------------
    Private myUserBoxList As New Device.Box.CUserBoxList()
    Private myRelayBoxList As New Device.Box.CRelayBoxList()
    Private myBulletinBoardBoxList As New Device.Box.CBulletinBoardBoxList()
    Private myBoxConfigurationInfo As New Device.Box.CBoxConfigurationInfo()

    '<summary>
    '    User Box List
    '</summary>
    Public Property UserBoxList() As Device.Box.CUserBoxList
        Get
            Return (Me.myUserBoxList)
        End Get
        Set(ByVal value As Device.Box.CUserBoxList)
            Me.myUserBoxList = value
        End Set
    End Property

    '<summary>
    '    Relay Box List
    '</summary>
    Public Property RelayBoxList() As Device.Box.CRelayBoxList
        Get
            Return (Me.myRelayBoxList)
        End Get
        Set(ByVal value As Device.Box.CRelayBoxList)
            Me.myRelayBoxList = value
        End Set
    End Property

    '<summary>
    '    Bulletin Board Box List
    '</summary>
    Public Property BulletinBoardBoxList() As Device.Box.CBulletinBoardBoxList
        Get
            Return (Me.myBulletinBoardBoxList)
        End Get
        Set(ByVal value As Device.Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = value
        End Set
    End Property

    '<summary>
    '    General setting
    '</summary>
    Public Property BoxConfigurationInfo() As Device.Box.CBoxConfigurationInfo
        Get
            Return (Me.myBoxConfigurationInfo)
        End Get
        Set(ByVal value As Device.Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '    Method (Public)
    '-----------------------------------------------------------------------------
    Public Function Copy() As CDeviceBox
        ' Begins with a default instance whose four parts are all overwritten below.
        Dim resObj As New CDeviceBox()

        With resObj
            ' Each list is copied through its own Copy method, so the depth of the copy is set by
            ' the list types.
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With

        Return (resObj)
    End Function

    ''' <summary>
    ''' Overloads Object.Equals for a CDeviceBox argument, while Object-typed calls still use the
    ''' default Object.Equals. Nothing throws NullReferenceException at the first access in the With
    ''' block.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            If (Me.UserBoxList.Equals(.UserBoxList) = False) Then Return (False)
            If (Me.RelayBoxList.Equals(.RelayBoxList) = False) Then Return (False)
            If (Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False) Then Return (False)
            If (Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False) Then Return (False)
        End With

        ' Reached only when all four parts report equal.
        Return (True)
    End Function

End Class
