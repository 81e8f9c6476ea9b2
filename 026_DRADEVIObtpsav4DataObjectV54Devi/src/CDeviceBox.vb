' Holds a device's box data: the user box list, the relay box list, the bulletin board box list
' and the box configuration. The constructor creates all four parts. Copy builds a new instance
' from each part's Copy, and Equals compares the four parts in order and stops at the first
' mismatch.
Imports System.Xml.Serialization
''' <summary>複合機のBOXデータを扱う機能を提供します。</summary>
''' <remarks>複合機のBOXデータ</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CDeviceBox

    '''<summary>ユーザーBOX一覧</summary>
    Private myUserBoxList As Box.CUserBoxList
    '''<summary>中継BOX一覧</summary>
    Private myRelayBoxList As Box.CRelayBoxList
    '''<summary>掲示板BOX一覧</summary>
    Private myBulletinBoardBoxList As Box.CBulletinBoardBoxList

    ''' <summary>BOX構成情報</summary>
    ''' <remarks>BOX構成情報</remarks>
    Private myBoxConfigurationInfo As Box.CBoxConfigurationInfo

    ''' <summary>ユーザーBOX一覧</summary>
    ''' <remarks>本機のユーザーBOX一覧</remarks>
    Public Property UserBoxList() As Box.CUserBoxList
        Get
            Return myUserBoxList
        End Get
        Set(ByVal Value As Box.CUserBoxList)
            myUserBoxList = Value
        End Set
    End Property

    ''' <summary>中継BOX一覧</summary>
    ''' <remarks>本機の中継BOX一覧</remarks>
    Public Property RelayBoxList() As Box.CRelayBoxList
        Get
            Return myRelayBoxList
        End Get
        Set(ByVal Value As Box.CRelayBoxList)
            myRelayBoxList = Value
        End Set
    End Property

    ''' <summary>掲示板BOX一覧</summary>
    ''' <remarks>本機の掲示板BOX一覧</remarks>
    Public Property BulletinBoardBoxList() As Box.CBulletinBoardBoxList
        Get
            Return myBulletinBoardBoxList
        End Get
        Set(ByVal Value As Box.CBulletinBoardBoxList)
            myBulletinBoardBoxList = Value
        End Set
    End Property
    'Add Start  2011/01/31
    ''' <summary>BOX種類情報</summary>
    ''' <remarks>BOX種類情報</remarks>
    Public Property BoxConfigurationInfo() As Box.CBoxConfigurationInfo
        Get
            Return myBoxConfigurationInfo
        End Get
        Set(ByVal Value As Box.CBoxConfigurationInfo)
            myBoxConfigurationInfo = Value
        End Set
    End Property
    'Add End  2011/01/31

    ''' <summary>コンストラクタ</summary>
    ''' <remarks>コンストラクタ</remarks>
    Public Sub New()
        ' All four lists start as new instances because Copy and Equals call into them without a
        ' Nothing check.
        myUserBoxList = New Box.CUserBoxList
        myRelayBoxList = New Box.CRelayBoxList
        myBulletinBoardBoxList = New Box.CBulletinBoardBoxList
        myBoxConfigurationInfo = New Box.CBoxConfigurationInfo
    End Sub

    ''' <c>Copy</c>メソッドは自分自身のコピーを作成します。
    ''' <remarks><c>Copy</c>メソッドは自分自身を返します。</remarks>
    Public Function Copy() As CDeviceBox
        'クラス生成
        Dim copyInfo As New CDeviceBox
        ' The parts of the new instance are replaced by copies of this object's parts.
        With copyInfo
            'データコピー
            .UserBoxList = UserBoxList.Copy
            .RelayBoxList = RelayBoxList.Copy
            .BulletinBoardBoxList = BulletinBoardBoxList.Copy()
            ' The box configuration takes part in copying and comparing just like the three lists.
            .BoxConfigurationInfo = BoxConfigurationInfo.Copy()
        End With
        'コピー後のオブジェクトを返す
        Return copyInfo
    End Function

    ''' <c>Equals</c>メソッドはデータが等しいか確認します。
    ''' <remarks><c>Equals</c>メソッドは,対象となるオブジェクトの全てのプロパティが完全一致である場合のみTrueを返します。</remarks>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceBox) As Boolean
        'データ比較する
        With objInfo
            ' An objInfo of Nothing throws here. Otherwise the first list that differs returns
            ' False.
            If Not UserBoxList.Equals(.UserBoxList) Then Return False
            If Not RelayBoxList.Equals(.RelayBoxList) Then Return False
            If Not BulletinBoardBoxList.Equals(.BulletinBoardBoxList) Then Return False
            If Not BoxConfigurationInfo.Equals(.BoxConfigurationInfo) Then Return False
        End With
        'データ比較
        Return True
    End Function
End Class
