' Gathers a device's box data into one XML-serializable object: the user, relay and bulletin-board
' box lists plus box configuration information. Copy rebuilds the object from each list's and the
' configuration's own Copy. Equals compares those four members in order and returns False at the
' first one that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Box

<Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device")> _
Public Class CDeviceBox
    ''' <summary>
    ''' Created inline so a new instance can be copied or compared without assigning anything first.
    ''' Assigning Nothing later makes Copy and Equals throw on this member.
    ''' </summary>
    Private myUserBoxList As New CUserBoxList
    ''' <summary>
    ''' ユーザーボックス情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal value As CUserBoxList)
            myUserBoxList = value
        End Set
    End Property
    Private myRelayBoxList As New CRelayBoxList
    ''' <summary>
    ''' 中継ボックス情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal value As CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property

    Private myBulletinBoardBoxList As New CBulletinBoardBoxList
    ''' <summary>
    ''' 掲示板BOX情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property

    Private myBoxConfigurationInfo As New CBoxConfigurationInfo
    ''' <summary>
    ''' ボックス登録数情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = value
        End Set
    End Property

#Region "Constructor"
    ''' <summary>
    ''' Public and parameterless so XmlSerializer can instantiate the type.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CDeviceBox
        Dim ret As New CDeviceBox
        With ret
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' Requires a non-null objInfo. Each list's own Equals decides whether item order counts.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean

        With objInfo
            If UserBoxList.Equals(.UserBoxList) = False Then
                Return False
            End If

            If RelayBoxList.Equals(.RelayBoxList) = False Then
                Return False
            End If

            If BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Return False
            End If

            If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
