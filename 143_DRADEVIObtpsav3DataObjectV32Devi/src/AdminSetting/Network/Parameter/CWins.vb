' Carries WINS settings for XML serialization: an enable flag and a DHCP auto-obtain flag held as
' "True" or "False" text, a node type string, and an owned CWinsServerList of server entries. The
' constructor gives every field a non-Nothing default so Copy and Equals can walk all members.
' Copy deep-copies the server list through its own Copy, and Equals relies on the list's
' element-by-element comparison. IsEnable and IsAutoObtainSetting are XmlIgnore Boolean views that
' convert to and from the stored strings with CBool and CStr.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network.Parameter

''' <summary>
''' Wins情報管理クラス
''' </summary>
''' <remarks>ネットワーク設定の他のクラス(項1.1.2~1.1.4)では制限内を超える場合に
''' 各クラスでチェック処理を行うが、オブジェクトが提供する値の範囲を最終防衛ライン
''' として今後仕様変更があった場合に制限値の変更などが可能であること。
''' そのためオブジェクトのプロパティやクラスの制限値を超える値は許容する。</remarks>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
Public Class CWins

#Region "Fields"
    ''' <summary>Winsサーバーリストに格納可能なWinsサーバー情報の数（＝2まで）</summary>
    Public Const WinsServerList_MAX As Integer = 2

    ''' <summary>WinsNodeType:Bノード</summary>
    Public Const WinsNodeType_B As String = "BNode"
    ''' <summary>WinsNodeType:Pノード</summary>
    Public Const WinsNodeType_P As String = "PNode"
    ''' <summary>WinsNodeType:Hノード</summary>
    Public Const WinsNodeType_H As String = "HNode"
    ''' <summary>WinsNodeType:Mノード</summary>
    Public Const WinsNodeType_M As String = "MNode"

    ''' <summary>Wins設定 0:無効 1:有効</summary>
    Private myEnable As String

    ''' <summary>設定DHCPで自動取得 0:無効 1:有効</summary>
    Private myAutoObtainSetting As String

    ''' <summary>
    ''' This list belongs to this object: Copy gives the new instance the list's own Copy result
    ''' rather than sharing this reference.
    ''' </summary>
    Private myWinsServerList As CWinsServerList

    ''' <summary>Winsネームサービス検索順序</summary>
    Private myNodeType As String

#End Region


#Region "Properties"

    ''' <summary>Wins設定 0:無効 1:有効</summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(value As String)
            Me.myEnable = value
        End Set
    End Property

    ''' <summary>設定DHCPで自動取得 0:無効 1:有効</summary>
    Public Property AutoObtainSetting() As String
        Get
            Return Me.myAutoObtainSetting
        End Get
        Set(value As String)
            Me.myAutoObtainSetting = value
        End Set
    End Property

    Public Property WinsServerList() As CWinsServerList
        Get
            Return Me.myWinsServerList
        End Get
        Set(value As CWinsServerList)
            Me.myWinsServerList = value
        End Set
    End Property

    ''' <summary>Winsネームサービス検索順序</summary>
    Public Property NodeType() As String
        Get
            Return Me.myNodeType
        End Get
        Set(value As String)
            Me.myNodeType = value
        End Set
    End Property

#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    ''' <remarks>プロパティに初期値を設定する</remarks>
    Public Sub New()

        'フィールドの初期化
        Me.myEnable = "False"
        ' CStr(False) yields "False", the same text as the line above, so both flags start in a
        ' form the CBool-based views can parse.
        Me.myAutoObtainSetting = CStr(False)
        Me.myWinsServerList = New CWinsServerList
        ' The node type defaults to the B-node constant; the property accepts any string, not only
        ' the four constants.
        Me.myNodeType = WinsNodeType_B
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' CWins オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CWins オブジェクト</returns>
    Public Function Copy() As CWins
        'データのコピー
        Dim objCopy As New CWins
        With objCopy
            .Enable = Me.Enable
            .AutoObtainSetting = Me.AutoObtainSetting
            ' WinsServerList must be non-Nothing here; if a caller has assigned Nothing through
            ' the property, Copy throws.
            .WinsServerList = Me.WinsServerList.Copy()
            .NodeType = Me.NodeType
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CWins オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CWins オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CWins) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.AutoObtainSetting.Equals(.AutoObtainSetting) Then Return False
            ' This calls CWinsServerList.Equals, which also checks the count and the element
            ' order, so the same servers in swapped positions compare unequal.
            If Not Me.WinsServerList.Equals(.WinsServerList) Then Return False
            If Not Me.NodeType.Equals(.NodeType) Then Return False
        End With
        Return True
    End Function
#End Region

    <XmlIgnore()> Public Property IsEnable() As Boolean
        Get
            ' CBool on a string accepts "True" or "False" in any case, and numeric text such as
            ' "1" or "0". Anything else, including an empty string, throws InvalidCastException.
            Return CBool(Me.myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr of a Boolean writes "True" or "False", so after this setter Enable holds one of
            ' those two strings.
            Me.myEnable = CStr(Value)
        End Set
    End Property

    <XmlIgnore()> Public Property IsAutoObtainSetting() As Boolean
        Get
            Return CBool(Me.myAutoObtainSetting)
        End Get
        Set(ByVal Value As Boolean)
            Me.myAutoObtainSetting = CStr(Value)
        End Set
    End Property

End Class


End Namespace
