' Models OpenAPI support information in three levels. One entry pairs a feature implementation
' version with a protocol version, a typed list gathers those entries, and a top-level holder owns
' one such list. Copy and Equals cascade downward from holder to list to entry to the common
' version types, so each level relies on the level below. The list builds on CollectionBase, whose
' inner List does the storage, while the typed members only cast and forward.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports System.Xml.Serialization

Namespace Version
  ''' <summary>
  ''' OpenAPI対応一覧取得で使用するOpenAPIバージョン情報を扱うクラス
  ''' </summary>
  <XmlType(Namespace:="DataObjectV71.Device.Version")> _
  Public Class COpenAPISupportVersion

    ''' <summary>
    ''' 機能実装バージョン
    ''' </summary>
    Public Property ImplementVersion() As CCommonImplementVersion

    ''' <summary>
    ''' OpenAPIプロトコルバージョン
    ''' </summary>
    Public Property ProtocolVersion() As CCommonVersion

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      ' Both version objects exist from construction on, since Copy and Equals call into them
      ' directly.
      ImplementVersion = New CCommonImplementVersion
      ProtocolVersion = New CCommonVersion
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As COpenAPISupportVersion
      Dim objNewInf As COpenAPISupportVersion

      objNewInf = New COpenAPISupportVersion
      With objNewInf
        .ImplementVersion = ImplementVersion.Copy
        .ProtocolVersion = ProtocolVersion.Copy
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
      Equals = False

      With objInfo
        ' objInfo must not be Nothing. The implementation version is checked before the protocol
        ' version, and the first mismatch returns False.
        If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
        If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then Return False
      End With

      Return True
    End Function

  End Class

  ''' <summary>
  ''' OpenAPIバージョンのリストを扱うクラス
  ''' </summary>
  <XmlType(Namespace:="DataObjectV71.Device.Version")> _
  Public Class COpenAPISupportVersionList
    Inherits CollectionBase

    ''' <summary>
    ''' Indexerプロパティー
    ''' </summary>
    ''' <param name="index">取得するデータのindex</param>
    ''' <value>設定するデータ</value>
    Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
      Get
        ' Casts back from the untyped inner list. An index outside 0 to Count - 1 raises
        ' ArgumentOutOfRangeException from CollectionBase.
        Return CType(Me.List(index), COpenAPISupportVersion)
      End Get
      Set(ByVal Value As COpenAPISupportVersion)
        Me.List(index) = Value
      End Set
    End Property

    ''' <summary>
    ''' リストに項目を追加する
    ''' </summary>
    ''' <param name="value">追加するオブジェクト</param>
    ''' <returns>リスト追加後のindex</returns>
    Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
      ' Returns the new item's zero-based position, which equals the count before the call; for
      ' example, adding to a two-item list returns 2.
      Return Me.List.Add(value)
    End Function

    ''' <summary>
    ''' 指定された項目が検出された場合、CollectionBase 全体における 0 から始まる最初のインデックスを返します。
    ''' </summary>
    ''' <param name="value">検索するオブジェクト</param>
    ''' <returns>
    ''' CollectionBase 内での value の 0 から始まる最初のインデックス
    ''' </returns>
    Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
      ' Matching here uses Object.Equals, which the entry class does not override because its own
      ' Equals takes a typed argument. So only the same instance is found, and an equal-valued
      ' Copy gives -1.
      Return Me.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' CollectionBase インスタンス内の途中にある、指定されたインデックスの位置に項目を挿入します。
    ''' </summary>
    ''' <param name="index">挿入する0 から始まるインデックス。</param>
    ''' <param name="value">挿入する COpenAPISupportVersion オブジェクト。</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
      Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 特定のオブジェクトを、CollectionBase インスタンスから最初に検出された位置で削除します。
    ''' </summary>
    ''' <param name="value">削除するオブジェクト</param>
    Public Sub Remove(ByVal value As COpenAPISupportVersion)
      ' Like IndexOf and Contains, this removes by reference identity, so passing a Copy of an
      ' item leaves the list unchanged.
      Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 指定されたオブジェクトが、リスト内にあるかを確認する
    ''' </summary>
    ''' <param name="value">検索するオブジェクト</param>
    ''' <returns>
    ''' オブジェクトが見つかればTrue、見つからなければFalse。
    ''' </returns>
    Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As COpenAPISupportVersionList
      Dim objNewInf As COpenAPISupportVersionList
      Dim intRow As Integer

      objNewInf = New COpenAPISupportVersionList
      ' Each entry is duplicated through its own Copy and added in the same order. An empty list
      ' yields an empty list.
      For intRow = 0 To Me.Count - 1
        objNewInf.Add(Me.Item(intRow).Copy)
      Next

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
      Equals = False

      If objInfo Is Nothing Then Return False
      ' Different counts fail fast, so the loop below can index both lists with the same bounds.
      If objInfo.Count <> Me.Count Then Return False

      For intRow As Integer = 0 To Me.Count - 1
        ' Compares position by position using the entry's typed Equals, so order matters: [A, B]
        ' and [B, A] are unequal even though they hold the same items.
        If (objInfo(intRow).Equals(Me.Item(intRow))) = False Then
          Return False
        End If
      Next

      Return True
    End Function

  End Class

  ''' <summary>
  ''' OpenAPIバージョン情報を扱うクラス
  ''' </summary>
  <XmlType(Namespace:="DataObjectV71.Device.Version")> _
  Public Class COpenAPIVersionInf

    ''' <summary>
    ''' OpenAPI対応一覧
    ''' </summary>
    Public Property SupportVersion() As COpenAPISupportVersionList

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      ' The list starts empty but not Nothing, so Copy and Equals can call into it straight away.
      SupportVersion = New COpenAPISupportVersionList
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As COpenAPIVersionInf
      Dim objNewInf As COpenAPIVersionInf

      objNewInf = New COpenAPIVersionInf
      With objNewInf
        .SupportVersion = SupportVersion.Copy
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
      Equals = False

      With objInfo
        ' Delegates to the list's Equals. objInfo itself must not be Nothing, but a Nothing list
        ' inside it makes this return False.
        If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
      End With

      Return True
    End Function

  End Class
End Namespace
