' Keeps CWeeklyTimerSetting entries in order in the list that CollectionBase provides, with typed
' wrappers for access, adding, searching and removal. XmlSerializer can treat it as a list because
' it has a public Add and an Integer indexer of the element type. Copy and Equals build on each
' element's own methods, and GetItemByWeek finds an entry by its day text.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' 週間タイマー設定クラスコレクションクラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
  Public Class CWeeklyTimerSettingCollection
    Inherits CollectionBase

    ''' <summary>[]アクセス用プロパティ
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CWeeklyTimerSetting
      Get
        ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the underlying
        ' list.
        Return CType(List(index), CWeeklyTimerSetting)
      End Get
      Set(ByVal value As CWeeklyTimerSetting)
        List(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Itemの追加
    ''' </summary>
    ''' <param name="value">追加するItem</param>
    ''' <returns>追加を行ったIndex番号</returns>
    Public Function Add(ByVal value As CWeeklyTimerSetting) As Integer
      Return List.Add(value)
    End Function

    ''' <summary>
    ''' Item検索
    ''' </summary>
    ''' <param name="value">検索するItem</param>
    ''' <returns>対象のIndex番号</returns>
    Public Function IndexOf(ByVal value As CWeeklyTimerSetting) As Integer
      ' IndexOf, Contains and Remove go through the list's Object.Equals, which the element type
      ' does not override, so they match only the same instance and never an equal-valued copy.
      Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Item挿入
    ''' </summary>
    ''' <param name="index">挿入するIndex番号</param>
    ''' <param name="value">挿入するItem</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
      List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Item削除
    ''' </summary>
    ''' <param name="value">削除するItem</param>
    Public Sub Remove(ByVal value As CWeeklyTimerSetting)
      List.Remove(value)
    End Sub

    ''' <summary>
    ''' 対象Itemが存在するかの確認
    ''' </summary>
    ''' <param name="value">検索するItem</param>
    ''' <returns>True:存在する/False:存在しない</returns>
    Public Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
      Return List.Contains(value)
    End Function

    ''' <summary>
    ''' コレクション内容のコピーを返す
    ''' </summary>
    ''' <returns>コレクションのコピー</returns>
    Public Function Copy() As CWeeklyTimerSettingCollection
      ' Each element is copied with its own Copy, keeping the order, so editing the result leaves
      ' this collection's items untouched.
      Dim retInfo As New CWeeklyTimerSettingCollection
      For i As Integer = 0 To Me.Count - 1
        retInfo.Add(Me.Item(i).Copy)
      Next
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean
      ' A Nothing argument or a different count returns False before any element is compared.
      If objInfo Is Nothing Then
        Return False
      End If
      If objInfo.Count <> Me.Count Then
        Return False
      End If
      For i As Integer = 0 To Me.Count - 1
        ' Comparison is by position, so the same entries in another order count as different, and
        ' a Nothing element on either side raises NullReferenceException.
        If Not objInfo.Item(i).Equals(Me.Item(i)) Then
          Return False
        End If
      Next
      Return True
    End Function

    ''' <summary>
    ''' 曜日を指定して週間タイマー設定を取得
    ''' </summary>
    ''' <param name="_Week">曜日</param>
    ''' <returns>週間タイマー設定</returns>
    Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting
      ' Returns the first entry whose Week equals _Week, for example "Mon" for Week_Monday. It
      ' returns Nothing when nothing matches or the collection is empty, and later entries for the
      ' same day are never reached.
      For i As Integer = 0 To Me.Count - 1
        If Me.Item(i).Week = _Week Then
          Return Me.Item(i)
        End If
      Next
      Return Nothing
    End Function

  End Class

End Namespace
