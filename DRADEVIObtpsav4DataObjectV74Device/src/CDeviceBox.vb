' Holds a device's box data as four parts: UserBoxList, RelayBoxList, BulletinBoardBoxList and
' BoxConfigurationInfo. The class is marked for XML serialization under the DataObjectV74.Device
' namespace. The constructor fills every part with a new object, so a fresh instance can be copied
' or compared at once. Copy and Equals then walk the same four parts in the same order, handing
' each part to that part's own Copy or Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box

''' <summary>
''' 機器のボックス情報格納クラス
''' </summary>
<XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CDeviceBox

#Region "機器のボックス情報メンバー変数"
    'ユーザーボックス一覧情報
    Private myUserBoxList As CUserBoxList

    '中継ボックス一覧情報
    Private myRelayBoxList As CRelayBoxList

    '掲示板ボックス一覧情報
    Private myBulletinBoardBoxList As CBulletinBoardBoxList

    'ボックス設定情報
    Private myBoxConfigurationInfo As CBoxConfigurationInfo

#End Region

#Region "プロパティー"
    'ユーザーボックス一覧情報
    Public Property UserBoxList() As CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    '中継ボックス一覧情報
    Public Property RelayBoxList() As CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal Value As CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property

    '掲示板ボックス一覧情報
    Public Property BulletinBoardBoxList() As CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal Value As CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property

    'ボックス設定情報
    Public Property BoxConfigurationInfo() As CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Creating every part here lets Copy and Equals use the parts without null checks. A setter
    ''' that stores Nothing breaks this, and both methods then throw NullReferenceException.
    ''' </summary>
    Public Sub New()
        myUserBoxList = New CUserBoxList()
        myRelayBoxList = New CRelayBoxList()
        myBulletinBoardBoxList = New CBulletinBoardBoxList()
        myBoxConfigurationInfo = New CBoxConfigurationInfo()
    End Sub
#End Region

    ''' <summary>
    ''' メンバ変数を含めたインスタンスの複製を行う
    ''' </summary>
    Public Function Copy() As CDeviceBox
        Dim objClone As CDeviceBox

        objClone = New CDeviceBox
        ' Each property receives the result of that part's Copy rather than this instance's
        ' reference. The empty parts the constructor just made for the clone are overwritten.
        objClone.UserBoxList = UserBoxList.Copy()
        objClone.RelayBoxList = RelayBoxList.Copy()
        objClone.BulletinBoardBoxList = BulletinBoardBoxList.Copy()
        objClone.BoxConfigurationInfo = BoxConfigurationInfo.Copy()

        Return objClone
    End Function

    ''' <summary>
    ''' Compares part by part and returns False at the first unequal part, so later parts are not
    ''' compared. objInfo must not be Nothing, since its parts are read without a check. A call
    ''' whose argument is typed as Object resolves to Object.Equals instead of this overload.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        Dim objFrom As CDeviceBox

        objFrom = CType(objInfo, CDeviceBox)

        'ユーザーボックス一覧情報比較
        If (Me.UserBoxList.Equals(objFrom.UserBoxList) = False) Then Return False

        '中継ボックス一覧情報比較
        If (Me.RelayBoxList.Equals(objFrom.RelayBoxList) = False) Then Return False

        '掲示板ボックス一覧情報比較
        If (Me.BulletinBoardBoxList.Equals(objFrom.BulletinBoardBoxList) = False) Then Return False

        'ボックス設定情報比較
        If (Me.BoxConfigurationInfo.Equals(objFrom.BoxConfigurationInfo) = False) Then Return False

        objFrom = Nothing
        ' Reached only when all four parts compared equal.
        Return True
    End Function
End Class
