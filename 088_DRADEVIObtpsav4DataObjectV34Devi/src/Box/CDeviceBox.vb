' Holds a device's box data (user boxes, relay boxes, bulletin board boxes and box configuration),
' each in a private field behind a read-write property, under the DataObjectV34.Device XML type
' namespace. Copy builds a clone from each part's own Copy, and Equals compares the parts pairwise
' in the same order.
Option Strict Off
Option Explicit On
Namespace Box
End Namespace

''' <summary>
''' Device Box Data Class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CDeviceBox
    ''' <summary>
    ''' The fields start with new instances so that Copy and Equals can call into every part of a
    ''' fresh object, since they have no Nothing checks of their own.
    ''' </summary>
    Private myUserBoxList As Box.CUserBoxList = New Box.CUserBoxList()
    Private myRelayBoxList As Box.CRelayBoxList = New Box.CRelayBoxList()
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList = New Box.CBulletinBoardBoxList()
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo = New Box.CBoxConfigurationInfo()

    Public Property [UserBoxList]() As Box.CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            Me.myUserBoxList = Value
        End Set
    End Property

    Public Property [RelayBoxList]() As Box.CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get

        Set(ByVal Value As Box.CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property

    Public Property [BulletinBoardBoxList]() As Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get

        Set(ByVal Value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property

    Public Property [BoxConfigurationInfo]() As Box.CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get

        Set(ByVal Value As Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' Copy Function Class.
    ''' </summary>
    ''' <returns>New Class.Copy of the class</returns>
    Public Function Copy() As CDeviceBox
        ' The new instance's default parts are replaced by each part's own Copy, so the clone does
        ' not reuse this object's part references.
        Dim retVal As CDeviceBox = New CDeviceBox()
        With retVal
            .UserBoxList = UserBoxList.Copy
            .RelayBoxList = RelayBoxList.Copy
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy
        End With
        Return retVal
    End Function
    ''' <summary>
    ''' Equals Function Class.
    ''' </summary>
    ''' <param name="objInfo">Compare Object</param>
    ''' <returns>True</returns>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing. Each part is compared by its own Equals against the
        ' matching part of objInfo, and the first mismatch returns False.
        With objInfo
            If UserBoxList.Equals(.UserBoxList) = False Then Return False
            If RelayBoxList.Equals(.RelayBoxList) = False Then Return False
            If BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
            If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
        End With
        Return True
    End Function

End Class
