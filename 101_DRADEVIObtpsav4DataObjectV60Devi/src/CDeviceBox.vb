' Holds a device's box data as four parts (user box list, relay box list, bulletin board box list
' and box configuration), each behind a read/write property that XmlSerializer writes under the
' DataObjectV60.Device namespace. Copy rebuilds the object from the Copy of each part, and Equals
' compares part by part in the same order, stopping at the first difference. CDeviceData holds one
' instance of this class as its DeviceBox part.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Box

''' <summary>
''' 機器ボックスデータ保持クラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CDeviceBox

#Region " Fields "

    ''' <summary>
    ''' Each part starts as a default instance, so Copy and Equals work on a newly created object
    ''' without any assignment first.
    ''' </summary>
    Private myUserBoxList As New CUserBoxList
    Private myRelayBoxList As New CRelayBoxList
    Private myBulletinBoardBoxList As New CBulletinBoardBoxList
    Private myBoxConfigurationInfo As New CBoxConfigurationInfo

#End Region

#Region " Properties "

    ''' <summary>
    ''' ユーザーボックス情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserBoxList() As CUserBoxList
        Get
            Return Me.myUserBoxList
        End Get
        Set(ByVal Value As CUserBoxList)
            ' Stores the value unchecked, like the other setters; Copy and Equals call into it
            ' later.
            Me.myUserBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' 中継ボックス情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return Me.myRelayBoxList
        End Get
        Set(ByVal Value As CRelayBoxList)
            Me.myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' 掲示板ボックス情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return Me.myBulletinBoardBoxList
        End Get
        Set(ByVal Value As CBulletinBoardBoxList)
            Me.myBulletinBoardBoxList = Value
        End Set
    End Property

    ''' <summary>
    ''' ボックス機能設定情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return Me.myBoxConfigurationInfo
        End Get
        Set(ByVal Value As CBoxConfigurationInfo)
            Me.myBoxConfigurationInfo = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceBox
        ' The new object's default parts are replaced below with the Copy of each matching part.
        Dim cloneData As New CDeviceBox

        With cloneData
            '----------------------------------------------------------------------
            ' ユーザーボックス情報 Setting
            '----------------------------------------------------------------------
            .UserBoxList = Me.UserBoxList.Copy
            '----------------------------------------------------------------------
            ' 中継ボックス情報 Setting
            '----------------------------------------------------------------------
            .RelayBoxList = Me.RelayBoxList.Copy
            '----------------------------------------------------------------------
            ' 掲示板ボックス情報 Setting
            '----------------------------------------------------------------------
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy
            '----------------------------------------------------------------------
            ' ボックス機能設定情報 Setting
            '----------------------------------------------------------------------
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy
        End With
        ' Returns the clone built entirely from the part copies.
        Return cloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo is not checked for Nothing, so a Nothing argument raises NullReferenceException.
        ' The lists are compared before the configuration, and the first mismatch returns False
        ' without comparing the rest.
        With objInfo
            '----------------------------------------------------------------------
            ' ユーザーボックス情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.UserBoxList.Equals(.UserBoxList)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 中継ボックス情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.RelayBoxList.Equals(.RelayBoxList)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 掲示板ボックス情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' ボックス機能設定情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo)) Then
                Return False
            End If
        End With
        ' Reached only when all four parts reported equal.
        Return True
    End Function

#End Region

End Class
