' Typed list of CTargetRelationCollection lists built on CollectionBase, with each member
' delegating to the inner List. Copy copies two levels deep: it calls the Copy of each inner list,
' which in turn copies every CTargetRelation.
Namespace MaintenanceData
    ''' <summary>
    ''' 目標機器とエクスポートデータの情報一組の一覧を、機器の数だけ集めたコレクション
    ''' </summary>
    Public Class CTargetRelationCollectionCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 指定のindexの値を取得・設定する
        ''' </summary>
        ''' <param name="index">設定する配列のindex</param>
        Default Public Property Item(ByVal index As Integer) As CTargetRelationCollection
            Get
                Return CType(List(index), CTargetRelationCollection)
            End Get
            Set(ByVal value As CTargetRelationCollection)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションに値を追加する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CTargetRelationCollection) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' コレクション内に既にある値のindexを取得する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>検索した位置</returns>
        Public Function IndexOf(ByVal value As CTargetRelationCollection) As Integer
            ' CTargetRelationCollection does not override Equals, so IndexOf, Contains and Remove
            ' match an inner list by reference, not by its content.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定のindexに値を挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetRelationCollection)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションから指定の値を削除する
        ''' </summary>
        ''' <param name="value">値</param>
        Public Sub Remove(ByVal value As CTargetRelationCollection)
            ' Throws ArgumentException when the list is absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内に指定の値があるかを判定する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>コレクション内にあればtrue、なければfalse</returns>
        Public Function Contains(ByVal value As CTargetRelationCollection) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <returns>コピーしたコレクション</returns>
        Public Function Copy() As CTargetRelationCollectionCollection
            Dim oret As New CTargetRelationCollectionCollection

            Dim onewitem As CTargetRelationCollection
            For Each onewitem In List
                ' The result shares no inner list or relation object with the source.
                oret.Add(onewitem.Copy())
            Next
            Return oret
        End Function

    End Class
End Namespace
