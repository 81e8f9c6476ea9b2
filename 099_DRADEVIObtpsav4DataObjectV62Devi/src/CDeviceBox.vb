' Holds a device's box data for XML serialization: user box, relay box and bulletin board box
' lists, plus the box configuration. Copy and Equals cover these four members in one order,
' handing each to its own Copy or Equals, so a new member must be added to both.
Imports System.Xml.Serialization
<XmlType(Namespace:="DataObjectV62.Device")> _
Public Class CDeviceBox

    ''' <summary>
    ''' ユーザボックス情報
    ''' </summary>
    Private myUserBoxList As New Box.CUserBoxList
    ''' <summary>
    ''' ユーザーボックスリストプロパティ
    ''' </summary>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' リレーユーザボックス情報
    ''' </summary>
    Private myRelayBoxList As New Box.CRelayBoxList
    ''' <summary>
    ''' リレーユーザーボックスリストプロパティ
    ''' </summary>
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal Value As Box.CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' 掲示板ボックス情報
    ''' </summary>
    Private myBulletinBoardBoxList As New Box.CBulletinBoardBoxList
    ''' <summary>
    ''' 掲示板ボックスリストプロパティ
    ''' </summary>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal Value As Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' ボックスの設定情報
    ''' </summary>
    Private myBoxConfigurationInfo As New Box.CBoxConfigurationInfo
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーされたCDeviceボックスオブジェクト</returns>
    Public Function Copy() As CDeviceBox
        '新しいインスタンスを作成する
        Dim myObj As New CDeviceBox
        With myObj
            ' Each member's Copy replaces the default created by New CDeviceBox. A Nothing member
            ' makes its Copy throw, and an omitted member would remain at its default.
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Return myObj
    End Function

    ''' <summary>
    ''' 全てのパラメータ情報が一致するか確認する
    ''' </summary>
    ''' <param name="objInfo">デバイス管理情報</param>
    ''' <returns>True：一致　False：不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo

            ' objInfo must not be Nothing. Lists are checked before the configuration, and the
            ' first mismatch returns False.
            If Me.UserBoxList.Equals(.UserBoxList) = False Then
                Return False
            End If

            If Me.RelayBoxList.Equals(.RelayBoxList) = False Then
                Return False
            End If

            If Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then
                Return False
            End If

            If Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then
                Return False
            End If


        End With
        ' Reached only when all four members matched. Calls through an Object reference still use
        ' the inherited Object.Equals.
        Return True
    End Function
End Class
