' Holds a device's box data as one XML-serializable object: the user box list, the relay box list,
' the bulletin-board box list and the box configuration. Every child starts as a new instance.
' Copy and Equals walk the four children in the same order and defer to each child's own Copy and
' Equals. CDeviceData owns one instance of this type as its DeviceBox.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box

<XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CDeviceBox

#Region "Attribute"

    ''' <summary>
    ''' ユーザーボックス情報
    ''' </summary>
    Private myUserBoxList As New CUserBoxList

    ''' <summary>
    ''' 通過ボックス情報
    ''' </summary>
    Private myRelayBoxList As New CRelayBoxList

    ''' <summary>
    ''' 掲示板ボックス情報
    ''' </summary>
    Private myBulletinBoardBoxList As New CBulletinBoardBoxList

    ''' <summary>
    ''' ボックス設定情報
    ''' </summary>
    Private myBoxConfigurationInfo As New CBoxConfigurationInfo

#End Region

#Region "Properties"

    ''' <summary>
    ''' ユーザーボックス情報
    ''' </summary>
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' 通過ボックス情報
    ''' </summary>
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal Value As CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' 掲示板ボックス情報
    ''' </summary>
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal Value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' ボックス設定情報
    ''' </summary>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property

#End Region

#Region "Constractor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    Public Function Copy() As CDeviceBox
        ' Builds the copy from each child's Copy result; a child set to Nothing through its setter
        ' makes this throw NullReferenceException.
        Dim objCDB As New CDeviceBox
        With objCDB
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Copy = objCDB
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing. Lists are compared user, relay, bulletin board, then
        ' configuration, and the first mismatch returns False without comparing the rest.
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then
                Equals = False
                Exit Function
            End If
            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then
                Equals = False
                Exit Function
            End If
            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Equals = False
                Exit Function
            End If
            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Equals = False
                Exit Function
            End If

        End With
        ' Reached only when all four box children matched.
        Equals = True
    End Function
#End Region

End Class
