' Holds an ordered list of CSizeCounterSetting entries on top of CollectionBase, with typed
' access, add, insert, search and removal that all pass straight to the inner list. Copy builds an
' independent list by copying each entry. Equals compares two lists position by position using
' each entry's own field compare, so the order of entries is part of equality.
Namespace AdminSetting.Permanent.Parameter

    Public Class CSizeCounterSettingCollection
        Inherits CollectionBase

        ' <summary>
        ' 指定インデックス位置の要素を取得または設定します。
        ' </summary>
        ' <param name="index">インデックス番号</param>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSizeCounterSetting
            Get
                ' CType casts the stored object back to its type; an index below zero, or at or
                ' past Count, makes the inner list throw ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CSizeCounterSetting)
            End Get
            Set(ByVal value As CSizeCounterSetting)
                ' Replaces the entry at a position that already exists; it does not grow the list,
                ' so index must already be in range.
                MyBase.List(index) = value
            End Set
        End Property

        ' <summary>
        'コレクションにオブジェクトを追加する
        ' </summary>
        ' <param name="value">追加オブジェクト</param>
        ' <returns>追加位置のIndex</returns>
        ' <remarks></remarks>
        Public Function Add(ByVal value As CSizeCounterSetting) As Integer
            'コレクションにオブジェクトを追加します。
            Return MyBase.List.Add(value)
        End Function

        ' <summary>
        ' コレクション内のインデックス番号を返す
        ' </summary>
        ' <param name="value">インデックス番号を求めたいインスタンス（参照）</param>
        ' <returns>インデックス番号</returns>
        ' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSizeCounterSetting) As Integer
            'コレクション内のインデックス番号を返します。
            Return MyBase.List.IndexOf(value)
        End Function

        ' <summary>
        ' コレクションにオブジェクトを挿入します。
        ' </summary>
        ' <param name="index">挿入する位置</param>
        ' <param name="value">挿入するインスタンス（参照）</param>
        ' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounterSetting)
            'コレクションにオブジェクトを挿入します。
            MyBase.List.Insert(index, value)
        End Sub

        ' <summary>
        ' コレクション内から指定オブジェクトを削除する
        ' </summary>
        ' <param name="value">削除するオブジェクト</param>
        ' <remarks></remarks>
        Public Sub Remove(ByVal value As CSizeCounterSetting)
            'コレクション内から指定オブジェクトを削除
            MyBase.List.Remove(value)
        End Sub

        ' <summary>
        ' コレクション内にオブジェクトが存在するかを調べる
        ' </summary>
        ' <param name="value">検索するオブジェクト</param>
        ' <returns>True:存在する　False:存在しない</returns>
        ' <remarks></remarks>
        Public Function Contains(ByVal value As CSizeCounterSetting) As Boolean
            'コレクション内にオブジェクトが存在するかを調べます。
            Return MyBase.List.Contains(value)
        End Function

        ' <summary>
        ' このインスタンスを新しいインスタンスにコピーする
        ' </summary>
        ' <returns>コピーされたインスタンス</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSizeCounterSettingCollection
            ' Each entry is copied with CSizeCounterSetting.Copy, so changing the result's entries
            ' leaves this list untouched; every entry must be non-Nothing because Copy is called
            ' on it.
            Dim objNew As New CSizeCounterSettingCollection

            Dim i As Integer
            For i = 0 To (Me.Count - 1)
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : 自インスタンスと自引数中のインスタンスの一致を比較します。
        '-----------------------------------------------------------------------
        ' Argument: 比較対象インスタンス
        ' Return  : True=一致　False=不一致
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSizeCounterSettingCollection) As Boolean
            If objInfo Is Nothing Then Return False

            ' Different counts end the compare early; two empty lists pass this check, skip the
            ' loop and compare equal.
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To (Me.Count - 1)

                ' Entries are matched by position, so the same settings in another order give
                ' False; both entries must be non-Nothing and have non-Nothing fields, because the
                ' field compare calls String.Equals on them.
                If objInfo(i).Equals(Me(i)) = False Then Return False

            Next

            Return True
        End Function

    End Class

End Namespace
