' Holds a device's box data (user, relay and bulletin-board box lists plus box-function
' configuration) with member-wise Copy and Equals. Copy builds a new object and gives it each
' member's own Copy. Equals checks the four members in order and stops at the first one that
' differs.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary>
''' Filingに属する箱情報クラス
''' </summary>
<XmlTypeAttribute(NAMESPACE:="DataObjectV65.Device")> Public Class CDeviceBox
    ''' <summary>ユーザーボックスリスト</summary>
    Private myUserBoxList As Box.CUserBoxList = New Box.CUserBoxList
    ''' <summary>ユーザーボックスリスト</summary>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return (Me.myUserBoxList)
        End Get
        Set(ByVal value As Box.CUserBoxList)
            ' The setter accepts Nothing without complaint, but Copy and Equals would then throw
            ' when they reach this list.
            Me.myUserBoxList = value
        End Set
    End Property
    ''' <summary>中継ボックスリスト</summary>
    Private myRelayBoxList As Box.CRelayBoxList = New Box.CRelayBoxList
    ''' <summary>中継ボックスリスト</summary>
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return (Me.myRelayBoxList)
        End Get
        Set(ByVal value As Box.CRelayBoxList)
            Me.myRelayBoxList = value
        End Set
    End Property
    ''' <summary>掲示板ボックスリスト</summary>
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList = New Box.CBulletinBoardBoxList
    ''' <summary>掲示板ボックスリスト</summary>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return (Me.myBulletinBoardBoxList)
        End Get
        Set(ByVal value As Box.CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = value
        End Set
    End Property
    ''' <summary>ボックス機能関連情報</summary>
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo = New Box.CBoxConfigurationInfo
    ''' <summary>ボックス機能関連情報</summary>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return (Me.myBoxConfigurationInfo)
        End Get
        Set(ByVal value As Box.CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = value
        End Set
    End Property
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー先</returns>
    Public Function Copy() As CDeviceBox
        ' The default lists created by the new object's initializers are replaced by the Copy
        ' results of this object's members.
        Dim myBox As CDeviceBox = New CDeviceBox
        With myBox
            .UserBoxList = Me.UserBoxList.Copy
            .RelayBoxList = Me.RelayBoxList.Copy
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        Return (myBox)
    End Function
    ''' <summary>
    ''' データ変更チェック
    ''' </summary>
    ''' <param name="objInfo">退避オブジェクト</param>
    ''' <returns>変更有無</returns>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must not be Nothing, since its members are read without a check. A result of
        ' True means nothing has changed.
        With objInfo
            If Not Me.UserBoxList.Equals(.UserBoxList) Then Return (False)
            If Not Me.RelayBoxList.Equals(.RelayBoxList) Then Return (False)
            If Not Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then Return (False)
            ' BoxConfigurationInfo is checked last, so it is compared only when all three box
            ' lists match.
            If Not Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then Return (False)
        End With
        ' This is reached only when every box list and the configuration compare equal.
        Return (True)
    End Function
End Class
