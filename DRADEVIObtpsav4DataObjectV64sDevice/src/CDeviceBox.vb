' Groups a device's box data (the user, relay and bulletin-board box collections plus box
' configuration) into one XML-serializable object. Its four members are created empty in the
' constructor. Copy rebuilds the object from each member's own Copy, and Equals compares the
' members in field order and returns at the first difference.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Box

''' <summary>
''' デバイスの Box 情報
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CDeviceBox

#Region "Fields"
    ''' <summary>ユーザーボックスコレクション</summary>
    Private myUserBoxList As CUserBoxList
    ''' <summary>リレーボックスコレクション</summary>
    Private myRelayBoxList As CRelayBoxList
    ''' <summary>ボックスコレクション</summary>
    Private myBulletinBoardBoxList As CBulletinBoardBoxList
    ''' <summary>Box設定情報コレクション</summary>
    Private myBoxConfigurationInfo As CBoxConfigurationInfo
#End Region

#Region "Property"

    ''' <summary>
    ''' ユーザーボックスコレクション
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
    ''' リレーボックスコレクション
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
    ''' ボックスコレクション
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
    ''' Box設定情報コレクション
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

#Region "Method"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Creating every member here lets Copy and Equals call into them without null checks, and
        ' XML deserialization also starts from these empty defaults.
        myUserBoxList = New CUserBoxList
        myRelayBoxList = New CRelayBoxList
        myBulletinBoardBoxList = New CBulletinBoardBoxList
        myBoxConfigurationInfo = New CBoxConfigurationInfo
    End Sub

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピーされた CDeviceBox オブジェクト</returns>
    Public Function Copy() As CDeviceBox
        ' The defaults this constructor creates are replaced straight away by the member copies
        ' below.
        Dim objectInfo As New CDeviceBox

        With objectInfo
            .UserBoxList = UserBoxList.Copy()
            .RelayBoxList = RelayBoxList.Copy()
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy()
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy()
        End With

        Return objectInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>True: 同一である false: 同一でない</returns>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        ' objInfo must be a real instance. Its members are passed to this object's member Equals
        ' methods, which decide how a Nothing argument is treated.
        With objInfo
            If UserBoxList.Equals(.UserBoxList) = False Then Return False
            If RelayBoxList.Equals(.RelayBoxList) = False Then Return False
            If BulletinBoardBoxList.Equals(.BulletinBoardBoxList) = False Then Return False
            ' BoxConfigurationInfo is checked last, so a difference there is found only after all
            ' three box collections match.
            If BoxConfigurationInfo.Equals(.BoxConfigurationInfo) = False Then Return False
        End With

        ' This point is reached only when all four members matched.
        Return True
    End Function

#End Region

End Class
