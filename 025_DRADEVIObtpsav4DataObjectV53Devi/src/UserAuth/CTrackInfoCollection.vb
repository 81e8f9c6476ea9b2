' Holds an ordered, strongly typed list of CTrackInfo built on CollectionBase, and implements
' ICopyPastable through VersionKey, Clone and DataCount. Besides the list operations, it finds
' entries by numeric track ID or by name. It also summarizes the entries' edit states by counting
' Registered ones and reporting whether any entry is in error or being edited. Clone hands back
' the result of Copy, which copies each entry with CTrackInfo.Copy.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth

  ''' <summary>
  ''' 中通クラスコレクション
  ''' </summary>
  <XmlType(Namespace:="DataObjectV53.Device.UserAuth")> _
  Public Class CTrackInfoCollection
    Inherits System.Collections.CollectionBase
    Implements v2.DataObject.ICopyPastable

    ''' <summary>
    ''' Add, Insert and this setter reject Nothing with ArgumentNullException through CollectionBase
    ''' validation. IndexOf, Contains and Remove compare with Equals(Object), and CTrackInfo only
    ''' overloads Equals with a typed parameter, so these methods match by reference. Remove raises
    ''' ArgumentException when the instance is not in the list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CTrackInfo
      Get
        Return CType(List(index), CTrackInfo)
      End Get
      Set(ByVal value As CTrackInfo)
        List(index) = value
      End Set
    End Property

    ''' <summary>
    ''' 中通情報をコレクションに追加する
    ''' </summary>
    ''' <param name="value">
    ''' 中通情報
    ''' </param>
    ''' <returns>
    ''' 追加されたインデックス
    ''' </returns>
    Public Function Add(ByVal value As CTrackInfo) As Integer
      Return (List.Add(value))
    End Function

    ''' <summary>
    ''' 中通情報からのインデックス取得
    ''' </summary>
    ''' <param name="value">
    ''' 検索対象の中通情報
    ''' </param>
    ''' <returns>
    ''' インデックスNo.(対象が見つからない場合、-1を返す)
    ''' </returns>
    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
      Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' インデックスを指定したコレクションへの中通情報挿入
    ''' </summary>
    ''' <param name="index">インサートするインデックス位置</param>
    ''' <param name="value">挿入する中通情報</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
      List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 指定した中通情報をコレクションから消去する
    ''' </summary>
    ''' <param name="value">
    ''' 削除対象の中通情報
    ''' </param>
    Public Sub Remove(ByVal value As CTrackInfo)
      List.Remove(value)
    End Sub

    ''' <summary>
    ''' 中通情報がコレクション内に存在するか否か
    ''' </summary>
    ''' <param name="value">
    ''' 存在チェックを行う中通情報
    ''' </param>
    ''' <returns>
    ''' 真 : 存在する
    ''' 偽 : 存在しない
    ''' </returns>
    Public Function Contains(ByVal value As CTrackInfo) As Boolean
      Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' CTrackInfoCollectionのディープコピー
    ''' </summary>
    ''' <returns>コピーされたCTrackInfoCollection</returns>
    Public Function Copy() As CTrackInfoCollection
      Dim objResult As New CTrackInfoCollection
      Dim iLoop As Integer

      ' The loop keeps source order, and an empty collection yields an empty one.
      For iLoop = 0 To Count - 1
        objResult.Add(Item(iLoop).Copy)
      Next

      Return objResult
    End Function

    ''' <summary>
    ''' CTrackInfoCollectionの比較処理
    ''' </summary>
    ''' <param name="objInfo">比較対象のCTrackInfoCollection</param>
    ''' <returns>一致しているか否か</returns>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
      Dim iLoop As Integer

      ' The comparison goes position by position using CTrackInfo.Equals, so order matters, and
      ' EditFlag and IsDisplayValue are not compared.
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Count Then Return False
      For iLoop = 0 To Count - 1
        If Not (objInfo.Item(iLoop).Equals(Item(iLoop))) Then
          Return False
        End If
      Next

      Return True
    End Function

    ''' <summary>[ACCESS]中通ID</summary>
    ''' <value>中通ID</value>
    ''' <returns>中通クラス</returns>
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
      Get
        ' Entries whose TrackID is not numeric are skipped rather than converted, and numeric ones
        ' go through CInt, so an ID of "007" matches 7. The first match in list order is returned,
        ' and Nothing means no match.
        For iLoop As Integer = 0 To Count - 1
          If IsNumeric(Me.Item(iLoop).TrackSetting.TrackID) Then
            If CInt(Me.Item(iLoop).TrackSetting.TrackID) = TrackID Then
              Return Me.Item(iLoop)
            End If
          End If
        Next
        Return Nothing
      End Get
    End Property

    ''' <summary>[ACCESS]中通名称</summary>
    ''' <value>中通名称</value>
    ''' <returns>中通クラス</returns>
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
      Get
        ' Nothing or an empty name returns Nothing at once. Otherwise the match uses ordinal,
        ' case-sensitive String.Equals, and the first matching entry wins.
        If TrackName Is Nothing OrElse "".Equals(TrackName) Then
          Return Nothing
        End If
        For iLoop As Integer = 0 To Count - 1
          If TrackName.Equals(Me.Item(iLoop).TrackSetting.TrackName) Then
            Return Me.Item(iLoop)
          End If
        Next
        Return Nothing
      End Get
    End Property

    ''' <summary>登録済みの個数を返す。</summary>
    ''' <returns>登録済みの個数</returns>
    Public Function GetEntryCount() As Integer
      Dim iEntryCnt As Integer = 0
      For iLoop As Integer = 0 To Count - 1
        ' Only Registered entries count; Appended and Modified ones, which CTrackInfo.IsEntry
        ' treats as entries, are not included.
        If Item(iLoop).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
          iEntryCnt += 1
        End If
      Next
      Return iEntryCnt
    End Function

    ''' <summary>中通が１件でもError状態にあるか</summary>
    ''' <returns>true: エラーあり, false: エラーなし</returns>
    Public Function IsError() As Boolean
      ' Stops at the first entry in OnError or OnErrorDuplicate, and an empty collection returns
      ' False.
      For iLoop As Integer = 0 To Count - 1
        If Item(iLoop).IsError() Then
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary>中通1件でも編集中(削除、修正、追加中)か</summary>
    ''' <returns>true: 編集中のものあり, false: なし</returns>
    Public Function IsEdited() As Boolean
      ' The same short-circuit scan, using CTrackInfo.IsEdited; an empty collection returns False.
      For iLoop As Integer = 0 To Count - 1
        If Item(iLoop).IsEdited() Then
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary>バージョン情報取得</summary>
    ''' <returns>バージョン情報文字列</returns>
    Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
      Return "DataObjectV53"
    End Function

    ''' <summary>ディープコピー用Clone</summary>
    ''' <returns>コピーされたオブジェクト</returns>
    Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
      ' The copy built by Copy is returned typed as Object.
      Return Me.Copy
    End Function

    ''' <summary>
    ''' シリアライズ情報の設定
    ''' </summary>
    ''' <param name="info">シリアライズ格納情報</param>
    ''' <param name="context">コンテキスト情報</param>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                             ByVal context As System.Runtime.Serialization.StreamingContext) _
    Implements System.Runtime.Serialization.ISerializable.GetObjectData
      ' Only the runtime type is recorded; no items or other values are added to info.
      info.SetType(Me.GetType)
    End Sub

    ''' <summary>データ数の取得</summary>
    ''' <returns>データ数</returns>
    Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
      Return Me.Count
    End Function

  End Class

End Namespace
