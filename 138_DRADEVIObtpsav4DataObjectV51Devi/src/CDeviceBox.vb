' Holds a device's document-box data as three box lists plus a box configuration object. Each is a
' read/write property serialized under the DataObjectV51.Device namespace. Each field starts as a
' new default-constructed instance. Copy and Equals visit the same four properties and delegate to
' each child's own Copy and Equals, so a new property needs adding to both.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Box

<XmlType([Namespace]:="DataObjectV51.Device")> _
Public Class CDeviceBox

    '端末IDはパス情報とXMLファイルの属性情報を参照

#Region "    Member Definition   "

    'ユーザーボックス一覧情報
    Private myUserBoxList As CUserBoxList = _
        New CUserBoxList()
    '中継ボックス一覧情報
    Private myRelayBoxList As CRelayBoxList = _
        New CRelayBoxList()
    '掲示板ボックス一覧情報
    Private myBulletinBoardBoxList As CBulletinBoardBoxList = _
        New CBulletinBoardBoxList()
    'ボックス環境情報
    Private myBoxConfigurationInfo As CBoxConfigurationInfo = _
        New CBoxConfigurationInfo()

#End Region

#Region "   Property Definition   "

    'ユーザーボックス一覧情報
    Public Property UserBoxList() As CUserBoxList
        Set(ByVal Value As CUserBoxList)
            myUserBoxList = Value
        End Set
        Get
            Return (myUserBoxList)
        End Get
    End Property

    '中継ボックス一覧情報
    Public Property RelayBoxList() As CRelayBoxList
        Set(ByVal Value As CRelayBoxList)
            myRelayBoxList = Value
        End Set
        Get
            Return (myRelayBoxList)
        End Get
    End Property

    '掲示板ボックス一覧情報
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Set(ByVal Value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
        Get
            Return (myBulletinBoardBoxList)
        End Get
    End Property

    'ボックス環境情報
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Set(ByVal Value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
        Get
            Return (myBoxConfigurationInfo)
        End Get
    End Property

#End Region


#Region "    Methods   "

    ''' <summary>
    ''' Creates a new CDeviceBox and overwrites each of its default children with the Copy of this
    ''' object's matching child. A Nothing property here raises NullReferenceException.
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim newClass As New CDeviceBox()

        With newClass
            .UserBoxList = Me.UserBoxList.Copy()
            .RelayBoxList = Me.RelayBoxList.Copy()
            .BulletinBoardBoxList = Me.BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = Me.BoxConfigurationInfo.Copy()
        End With
        Return (newClass)
    End Function

    ''' <summary>
    ''' Returns True only if all four children compare equal under their own Equals. Comparison
    ''' stops at the first difference, and objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        With objInfo
            If (Me.UserBoxList.Equals(.UserBoxList) = False) Then
                Return (False)
            End If
            If (Me.RelayBoxList.Equals(.RelayBoxList) = False) Then
                Return (False)
            End If
            If (Me.BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False) Then
                Return (False)
            End If
            If (Me.BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region

End Class
