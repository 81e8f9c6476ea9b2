' Keeps CAccessPermission items in CollectionBase's inner list behind typed wrappers, with a deep
' Copy, an order-sensitive Equals and access by function kind through ItemByFunction. Nothing
' keeps function kinds unique: lookup returns the first item of a kind, while replacement
' overwrites every item of that kind.
Imports DRADEVIO.bt.psa.v3.DataObjectOpSpPh10.Device

Namespace BackupOpSpPh10.MfpData.DeviceManagement
    Public Class CAccessPermissionCollection
        Inherits CollectionBase

    #Region "メンバー変数"
    #End Region

    #Region "プロパティ"
        ''' <summary>
        ''' List項目をCAccessPermissionクラスで生成
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) _
                               As CAccessPermission
            Get
                Return CType(List.Item(index), CAccessPermission)
            End Get
            Set(ByVal value As CAccessPermission)
                List.Item(index) = value
            End Set
        End Property
    #End Region

    #Region "コンストラクタ"

        ''' <summary>
        ''' 初期値設定コンストラクタ
        ''' </summary>
        Sub New()
        End Sub
    #End Region

    #Region "Addメソッド.項目を追加するためのメソッド"
        Public Function Add(ByVal value As CAccessPermission) As Integer
            ' CollectionBase rejects Nothing here with ArgumentNullException; the return value is
            ' the new item's index.
            Return List.Add(value)
        End Function
    #End Region
    #Region "IndexOfメソッド.項目を検索して、0から始まるインデックス番号を返す。"
        Public Function IndexOf(ByVal value As CAccessPermission) As Integer
            ' Items match by reference, not by FunctionKind and HavePermission, because
            ' CAccessPermission overloads Equals without overriding Object.Equals; Contains and
            ' Remove search the same way.
            Return List.IndexOf(value)
        End Function
    #End Region
    #Region "Insertメソッド.0から始まるインデックス番号を指定して、項目を挿入する。"
        Public Sub Insert(ByVal index As Integer, ByVal value As CAccessPermission)
            List.Insert(index, value)
        End Sub
    #End Region
    #Region "Removeメソッド.項目を削除する。"
        Public Sub Remove(ByVal value As CAccessPermission)
            ' CollectionBase throws ArgumentException when value is not in the list.
            List.Remove(value)
        End Sub
    #End Region
    #Region "Containsメソッド.項目が既に存在するかを調べる。"
        Public Function Contains(ByVal value As CAccessPermission) As Boolean
            Return List.Contains(value)
        End Function
    #End Region

    #Region "Copy"
        Public Function Copy() As CAccessPermissionCollection
            'ディープコピー
            Dim ReturnData As New CAccessPermissionCollection
            For index As Integer = 0 To Me.Count - 1
                ' Each element's own Copy makes the new collection share no items with this one.
                ReturnData.Add(Me(index).Copy())
            Next
            Return ReturnData
        End Function
    #End Region
    #Region "Equals"
        Public Overloads Function Equals(ByVal objInfo As CAccessPermissionCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Me.Count) Then Return False  'データ数チェック.データ数が異なる場合、等価ではない。
            'データ数一致の場合
            For i As Integer = 0 To Me.Count - 1
                ' Comparison is by position, so lists [A, B] and [B, A] are unequal even though
                ' they hold equal items.
                If Not (objInfo(i).Equals(Me(i))) Then Return False
            Next
            Return True

        End Function
    #End Region

    #Region "機能区分名(_Function)をキーにアクセスパーミッション設定クラスを返す"
        '''<summary>
        ''' 機能区分名(_Function)をキーにアクセスパーミッション設定クラスを返す
        ''' </summary>
        ''' <param name="_Function"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ItemByFunction(ByVal _Function As CEnumDefine.EFunction) As CAccessPermission
            Get
                'キーと一致するオブジェクトを探す
                For i As Integer = 0 To Me.Count - 1
                    If Me(i).FunctionKind = _Function Then
                        Return Me(i)
                    End If
                Next

                ' Callers get Nothing when no item has this kind and must check for it.
                Return Nothing
            End Get
            Set(ByVal Value As CAccessPermission)
                'キーが一致した場合置き換える
                For i As Integer = 0 To Me.Count - 1
                    ' The key is Value.FunctionKind and the property argument is not used; no
                    ' match adds nothing, and a Nothing Value throws once the list is not empty.
                    ' Each match gets its own copy, so later changes to Value do not reach the
                    ' collection.
                    If Me(i).FunctionKind = Value.FunctionKind Then
                        Me(i) = Value.Copy()
                    End If
                Next
            End Set
        End Property
    #End Region

    End Class
End Namespace
