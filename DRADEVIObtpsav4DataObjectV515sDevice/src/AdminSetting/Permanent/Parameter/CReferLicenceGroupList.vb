Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' リファレンス選択したグループのデータcsvファイル格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CReferLicenceGroupList
        Inherits CollectionBase
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Properties"
        ''' <summary>
        ''' インデクサの定義
        ''' </summary>
        ''' <param name="index">設定したい要素番号</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CReferLicenceGroup
            Get
                ' CType is required under Option Strict because List holds Object. An index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CReferLicenceGroup)
            End Get
            Set(ByVal Value As CReferLicenceGroup)
                List.Item(index) = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' 追加メソッド
        ''' </summary>
        ''' <param name="value">List終端に追加したいオブジェクト</param>
        ''' <returns>設定に成功した場合のList内要素番号</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CReferLicenceGroup) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' old Count.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' indexOfメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はList内要素番号。見つからない場合-1。</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CReferLicenceGroup) As Integer
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' InsertMeThodメソッド
        ''' </summary>
        ''' <param name="index">要素の挿入先の要素番号</param>
        ''' <param name="value">挿入したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CReferLicenceGroup)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">削除したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CReferLicenceGroup)
            ' Removal is by reference, since CReferLicenceGroup does not override Equals(Object).
            ' A group not in the list makes CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はTrue。見つからない場合False。</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CReferLicenceGroup) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピー内容</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceGroupList
            Dim objInfos As CReferLicenceGroupList = New CReferLicenceGroupList
            Dim i As Integer
            For i = 0 To Count - 1
                ' Each group is copied through its own Copy, so the new list shares no elements
                ' with this one.
                objInfos.Add(Me.Item(i).Copy)
            Next
            Return objInfos
        End Function
        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceGroupList) As Boolean
            ' Nothing is never equal. The counts must match and groups are compared pairwise in
            ' order, so a reordered list is not equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' gindexがリストに登録されているか
        ''' </summary>
        ''' <param name="_Index">比較対象</param>
        ''' <returns>登録されていればそのCReferLicenceGroupを返す</returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CReferLicenceGroup
            ' The lookup is by ReferGroupNo, not by list position. If numbers repeat, the first
            ' match wins; if none match, Nothing is returned. The VB = operator treats a Nothing
            ' ReferGroupNo as equal to empty text.
            Dim i As Integer

            For i = 0 To Count - 1
                If Me.Item(i).ReferGroupNo = _Index Then
                    Return Item(i)
                End If
            Next

            Return Nothing
        End Function
#End Region
    End Class
End Namespace
