' Typed collection of CGroupAffiliationApp on CollectionBase, where the inner list stores the
' items and these members only cast them. Copy and Equals walk the items by position and call each
' item's own Copy and Equals, so their results depend on those element methods. Equals is declared
' Overloads, so it sits beside the inherited Equals(Object), which keeps its own behavior.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 所属アプリケーション(ビジネスカードPRO(共通)) のcollectionクラス
    ''' </summary>
    Public Class CGroupAffiliationAppList
        Inherits System.Collections.CollectionBase

#Region "Method"

        ''' <summary>
        ''' 指定インデックスのオブジェクト取得
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの追加
        ''' </summary>
        ''' <param name="value">追加対象オブジェクト</param>
        ''' <returns>追加したインデックス</returns>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so every stored item is
            ' non-Nothing when Copy and Equals call its methods.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定オブジェクトのインデックスを取得
        ''' </summary>
        ''' <param name="value">検索対象オブジェクト</param>
        ''' <returns>インデックス(同一オブジェクトなし:-1)</returns>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp) As Integer
            ' Matching goes through Object.Equals on the items, which may differ from the element
            ' comparison used by this list's Equals.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトの挿入
        ''' </summary>
        ''' <param name="index">挿入対象インデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp)
            ' The index may equal Count to append at the end; larger values throw
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの除去
        ''' </summary>
        ''' <param name="value">除去対象オブジェクト</param>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp)
            ' Throws ArgumentException when the item is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトの格納状況を返す
        ''' </summary>
        ''' <param name="value">検索対象オブジェクト</param>
        ''' <returns>True:格納 / False:未格納</returns>
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CGroupAffiliationAppList
            Dim objNewList As New CGroupAffiliationAppList

            '内包する全オブジェクトをコピーする
            For i As Integer = 0 To Me.Count - 1
                ' Each element's Copy decides how deep the copy goes; the new list holds the
                ' results in the same order.
                objNewList.Add(Me.Item(i).Copy)
            Next

            Return objNewList
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupAffiliationAppList) As Boolean
            If objInfo Is Nothing Then Return False
            ' A count mismatch ends the check before any element is compared.
            If objInfo.Count <> Me.Count Then Return False

            '要素の比較
            For i As Integer = 0 To Me.Count - 1
                ' Pairs are compared by position, so the same items in another order give False;
                ' e.g. [A, B] against [B, A] fails at index 0.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            ' Two empty lists skip the loop and are equal.
            Return True

        End Function

#End Region

    End Class
End Namespace
