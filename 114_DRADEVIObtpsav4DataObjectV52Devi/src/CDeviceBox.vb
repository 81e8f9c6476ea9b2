' Groups the box data of one device, three box lists plus a configuration object, and copies or
' compares it as one unit by handing each step to the part's own Copy or Equals. The four parts
' are created with the instance, so a new box starts with every part set, and Copy and Equals
' visit them in the same fixed order: user boxes, relay boxes, bulletin board boxes,
' configuration.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Box


''' <summary>
''' XmlSerializer places this type in the DataObjectV52.Device XML namespace, which serialised
''' documents must match.
''' </summary>
<XmlType(Namespace:="DataObjectV52.Device")> _
Public Class CDeviceBox

    '＜ボックス情報管理機能(9)＞
    Private myUserBoxList As New CUserBoxList()
    '＜リレーボックス管理機能#99＞
    Private myRelayBoxList As New CRelayBoxList
    '＜電子黒板機能(13)＞
    Private myBulletinBoardBoxList As New CBulletinBoardBoxList
    Private myBoxConfigurationInfo As New CBoxConfigurationInfo()

    '**************************************************
    '　＜Imageserver Sub Collection>
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    '　＜Imageserver Sub Collection>
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(value As CRelayBoxList)
            myRelayBoxList = value
        End Set
    End Property
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = value
        End Set
    End Property
    '　＜共通>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo

        End Get
        Set(ByVal Value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property

    '**************************************************
    '　機能　　：オブジェクトコピー
    '**************************************************
    Public Function Copy() As CDeviceBox
        ' Each part of the new box is replaced by that part's own Copy result instead of sharing
        ' this box's references.
        Dim instance As New CDeviceBox
        With instance
            .UserBoxList = UserBoxList.Copy
            .RelayBoxList = RelayBoxList.Copy
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy
        End With
        Copy = instance
    End Function

    '**************************************************
    '　機能　　：オブジェクト内容比較
    '**************************************************
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' Returns False at the first part whose Equals fails, so later parts are not examined; all
        ' four must match for True.
        With objInfo
            If Me.UserBoxList.Equals(.UserBoxList) = False Then
                Return False
            ElseIf Me.RelayBoxList.Equals(.RelayBoxList) = False Then
                Return False
            ElseIf Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Return False
            ElseIf Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
