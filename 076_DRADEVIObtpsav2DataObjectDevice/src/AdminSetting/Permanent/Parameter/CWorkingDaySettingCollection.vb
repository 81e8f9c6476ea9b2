' Holds CWorkingDay entries in list order and answers date-range and per-month queries over them.
' The start and end functions read only the first and last entries, so their results describe the
' range only when entries are kept in ascending date order. On an empty collection they return
' fixed fallbacks of 1990 to 2089 for years and 1 to 12 for months. GetMonthlySetting filters by
' exact year and month text and hands back copies, so changes to its result do not reach this
' collection.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' 稼働日設定クラスコレクションクラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
  Public Class CWorkingDaySettingCollection
    Inherits CollectionBase

    ''' <summary>[]アクセス用プロパティ
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CWorkingDay
      Get
        ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the underlying
        ' list.
        Return CType(List(index), CWorkingDay)
      End Get
      Set(ByVal value As CWorkingDay)
        List(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Itemの追加
    ''' </summary>
    ''' <param name="value">追加するItem</param>
    ''' <returns>追加を行ったIndex番号</returns>
    Public Function Add(ByVal value As CWorkingDay) As Integer
      Return List.Add(value)
    End Function

    ''' <summary>
    ''' Item検索
    ''' </summary>
    ''' <param name="value">検索するItem</param>
    ''' <returns>対象のIndex番号</returns>
    Public Function IndexOf(ByVal value As CWorkingDay) As Integer
      ' IndexOf, Contains and Remove match by reference through Object.Equals, so an equal-valued
      ' copy is not found.
      Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Item挿入
    ''' </summary>
    ''' <param name="index">挿入するIndex番号</param>
    ''' <param name="value">挿入するItem</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CWorkingDay)
      List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Item削除
    ''' </summary>
    ''' <param name="value">削除するItem</param>
    Public Sub Remove(ByVal value As CWorkingDay)
      List.Remove(value)
    End Sub

    ''' <summary>
    ''' 対象Itemが存在するかの確認
    ''' </summary>
    ''' <param name="value">検索するItem</param>
    ''' <returns>True:存在する/False:存在しない</returns>
    Public Function Contains(ByVal value As CWorkingDay) As Boolean
      Return List.Contains(value)
    End Function

    ''' <summary>
    ''' コレクション内容のコピーを返す
    ''' </summary>
    ''' <returns>コレクションのコピー</returns>
    Public Function Copy() As CWorkingDaySettingCollection
      ' Each entry is copied through CWorkingDay.Copy in the same order.
      Dim retInfo As New CWorkingDaySettingCollection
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
    Public Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean
      If objInfo Is Nothing Then
        Return False
      End If
      If objInfo.Count <> Me.Count Then
        Return False
      End If
      For i As Integer = 0 To Me.Count - 1
        ' Order-sensitive, element-by-element comparison through CWorkingDay.Equals, reached only
        ' after the Nothing and count checks pass.
        If Not objInfo.Item(i).Equals(Me.Item(i)) Then
          Return False
        End If
      Next
      Return True
    End Function

    ''' <summary>
    ''' 一番下の年を取得
    ''' </summary>
    ''' <returns>一番下の年(該当する設定がない場合は１９９０を返す)</returns>
    Public Function GetStartYear() As Integer
      If Me.Count = 0 Then
        Return 1990
      End If
      ' This is the year of the first entry, not a scan for the minimum: for entries 2021/4 then
      ' 2023/9 it gives 2021. Convert.ToInt32 raises FormatException for non-numeric text such as
      ' an empty Year, and returns 0 for Nothing.
      Return Convert.ToInt32(Me.Item(0).Year)
    End Function

    ''' <summary>
    ''' 一番上の年を取得
    ''' </summary>
    ''' <returns>一番上の年(該当する設定がない場合は2089を返す)</returns>
    Public Function GetEndYear() As Integer
      If Me.Count = 0 Then
        Return 2089
      End If
      ' Year of the last entry; for the same entries this gives 2023.
      Return Convert.ToInt32(Me.Item(Me.Count - 1).Year)
    End Function

    ''' <summary>
    ''' 一番下の月を取得
    ''' </summary>
    ''' <returns>一番下の月(該当する設定がない場合は１を返す)</returns>
    Public Function GetStartMonth() As Integer
      If Me.Count = 0 Then
        Return 1
      End If
      ' Month of the first entry, 4 in that example, whatever its year.
      Return Convert.ToInt32(Me.Item(0).Month)
    End Function

    ''' <summary>
    ''' 一番上の月を取得
    ''' </summary>
    ''' <returns>一番上の月(該当する設定がない場合は12を返す)</returns>
    Public Function GetEndMonth() As Integer
      If Me.Count = 0 Then
        Return 12
      End If
      ' Month of the last entry, 9 in that example.
      Return Convert.ToInt32(Me.Item(Me.Count - 1).Month)
    End Function

    ''' <summary>
    ''' 月ごとの稼働日設定コレクションを作成
    ''' </summary>
    ''' <param name="year">年</param>
    ''' <param name="month">月</param>
    ''' <returns>該当する月ごとの稼働日設定コレクション（存在しない場合は空のコレクション）</returns>
    Public Function GetMonthlySetting(ByVal year As Integer, ByVal month As Integer) As CWorkingDaySettingCollection
      Dim retInfo As New CWorkingDaySettingCollection
      ' Integer.ToString gives no leading zero, so year 2024 and month 3 match only entries whose
      ' Month text is exactly "3", not "03".
      Dim tYear As String = year.ToString()
      Dim tMonth As String = month.ToString()
      For i As Integer = 0 To Me.Count - 1
        If Me.Item(i).Year.Equals(tYear) AndAlso Me.Item(i).Month.Equals(tMonth) Then
          ' Each match is added as a copy in the original order; with no match, the new empty
          ' collection is returned rather than Nothing.
          retInfo.Add(Me.Item(i).Copy)
        End If
      Next
      Return retInfo
    End Function

  End Class
End Namespace
