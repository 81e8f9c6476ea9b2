' Defines two serializable data classes for the middle-server settings. CMiddleServerList is a
' strongly typed list of CMiddleServerControl built on CollectionBase. CScreenInf holds the ID,
' message and type strings plus a CLinkButtonList and a CMiddleServerAuthentication. Both classes
' offer Copy, which rebuilds nested objects through their own Copy methods, and a typed Equals
' that checks every part in a fixed order and returns at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace UserAuth

  ''' <summary>中通一覧情報</summary>
  <XmlType(Namespace:="DataObjectV53.Device.UserAuth")> _
  Public Class CMiddleServerList
    Inherits CollectionBase
    ''' <summary>指定インデックスの項目</summary>
    ''' <param name="index">インデックス</param>
    ''' <value>中通一覧情報</value>
    ''' <returns>中通一覧情報</returns>
    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
      Get
        ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the underlying
        ' list.
        Return CType(List(index), CMiddleServerControl)
      End Get
      Set(ByVal Value As CMiddleServerControl)
        List(index) = Value
      End Set
    End Property

    ''' <summary>中通一覧情報の追加</summary>
    ''' <param name="value">中通一覧情報</param>
    ''' <returns>インデックス</returns>
    Public Function Add(ByVal value As CMiddleServerControl) As Integer
      Return (List.Add(value))
    End Function

    ''' <summary>中通一覧情報のインデックスを取得する。</summary>
    ''' <remarks>値が無い時-1を返す</remarks>
    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
      Return (List.IndexOf(value))
    End Function

    ''' <summary>中通一覧情報の挿入</summary>
    ''' <param name="index">インデックス</param>
    ''' <param name="value">挿入する値</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
      List.Insert(index, value)
    End Sub

    ''' <summary>中通一覧情報の削除</summary>
    ''' <param name="value">削除する値</param>
    Public Sub Remove(ByVal value As CMiddleServerControl)
      List.Remove(value)
    End Sub

    ''' <summary>中通一覧情報にオブジェクトが存在するか否かを返す。</summary>
    ''' <remarks>存在しない場合False</remarks>
    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
      Return (List.Contains(value))
    End Function

    ''' <summary>中通一覧情報のディープコピー</summary>
    Public Function Copy() As CMiddleServerList
      Dim objResult As New CMiddleServerList
      Dim iLoop As Integer

      ' Items are added in source order, so the copy keeps the same indexes; for an empty list the
      ' loop does not run and an empty list is returned.
      For iLoop = 0 To Count - 1
        objResult.Add(Item(iLoop).Copy)
      Next

      Return objResult
    End Function

    ''' <summary>中通一覧情報の比較</summary>
    ''' <param name="objInfo">比較対象のCMiddleServerList</param>
    ''' <returns>一致しているか否か</returns>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
      Dim iLoop As Integer

      ' Comparison is by position: the same items in a different order count as unequal, and a
      ' count mismatch returns False before any item is compared.
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False
      For iLoop = 0 To Count - 1
        If Not (objInfo.Item(iLoop).Equals(Item(iLoop))) Then
          Return False
        End If
      Next

      Return True
    End Function
  End Class

  ''' <summary>言語表示設定</summary>
  <XmlType(Namespace:="DataObjectV53.Device.UserAuth")> _
  Public Class CScreenInf

#Region "<<メンバー定義>>"
    ''' <summary>ID</summary>
    Private myID As String = ""
    ''' <summary>メッセージ</summary>
    Private myMessage As String = ""
    ''' <summary>中通認証画面表示フラグ</summary>
    Private myType As String = ""
    ''' <summary>リンクボタン情報リスト</summary>
    Private myLinkButtonList As New CLinkButtonList
    '''<summary>認証情報</summary>
    Private myAutheintication As New CMiddleServerAuthentication
#End Region

#Region "<<プロパティ定義>>"
    ''' <summary>[ACCESS]ID</summary>
    ''' <value>ID</value>
    ''' <returns>ID</returns>
    Public Property ID() As String
      Get
        Return myID
      End Get
      Set(ByVal Value As String)
        myID = Value
      End Set
    End Property

    ''' <summary>[ACCESS]メッセージ</summary>
    ''' <value>メッセージ</value>
    ''' <returns>メッセージ</returns>
    Public Property Message() As String
      Get
        Return myMessage
      End Get
      Set(ByVal Value As String)
        myMessage = Value
      End Set
    End Property

    ''' <summary>[ACCESS]中通認証画面表示フラグ</summary>
    ''' <value>中通認証画面表示フラグ</value>
    ''' <returns>中通認証画面表示フラグ</returns>
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property

    ''' <summary>[ACCESS]リンクボタン情報リスト</summary>
    ''' <value>リンクボタン情報リスト</value>
    ''' <returns>リンクボタン情報リスト</returns>
    Public Property LinkButtonList() As CLinkButtonList
      Get
        Return myLinkButtonList
      End Get
      Set(ByVal Value As CLinkButtonList)
        myLinkButtonList = Value
      End Set
    End Property
    ''' <summary>[ACCESS]認証情報</summary>
    Public Property Autheintication() As CMiddleServerAuthentication
      Get
        Return myAutheintication
      End Get
      Set(ByVal value As CMiddleServerAuthentication)
        myAutheintication = value
      End Set
    End Property
#End Region

#Region "<<メソッド定義>>"
    ''' <summary>言語表示設定クラスのディープコピー</summary>
    Public Function Copy() As CScreenInf
      ' ID, Message and Type are plain strings and are assigned directly; the link-button list and
      ' the authentication object are taken from their own Copy methods rather than shared with
      ' the source.
      Dim objResult As New CScreenInf

      With objResult
        .ID = ID
        .Message = Message
        .Type = Type
        .LinkButtonList = LinkButtonList.Copy
        .Autheintication = Autheintication.Copy
      End With

      Return objResult
    End Function

    ''' <summary>CScreenInfクラスの比較</summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>true:一致, false:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CScreenInf) As Boolean
      ' objInfo must not be Nothing, and none of this instance's three strings may be Nothing, or
      ' NullReferenceException is raised. Strings compare ordinally and case-sensitively, and the
      ' first differing field ends the check without looking at the rest.
      With objInfo
        If Not (ID.Equals(.ID)) Then
          Return False
        ElseIf Not (Message.Equals(.Message)) Then
          Return False
        ElseIf Not (Type.Equals(.Type)) Then
          Return False
        ElseIf Not (LinkButtonList.Equals(.LinkButtonList)) Then
          Return False
        ElseIf Not (Autheintication.Equals(.Autheintication)) Then
          Return False
        End If
      End With
      Return True
    End Function
#End Region
  End Class
End Namespace
