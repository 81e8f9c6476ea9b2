' Typed list of Boolean values built on CollectionBase, where every member delegates to the inner
' List, which stores each value boxed. Positions follow insertion order, and duplicates are
' allowed; with only two possible values they are the normal case.
Namespace MaintenanceData
    ''' <summary>
    ''' ブールコレクション
    ''' </summary>
    Public Class CBooleanCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 指定のindexの値を取得・設定する
        ''' </summary>
        ''' <param name="index">設定する配列のindex</param>
        Default Public Property Item(ByVal index As Integer) As Boolean
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), Boolean)
            End Get
            Set(ByVal value As Boolean)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションに値を追加する
        ''' </summary>
        ''' <param name="value">bool値</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Boolean) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' コレクション内に既にある値のindexを取得する
        ''' </summary>
        ''' <param name="value">bool値</param>
        ''' <returns>検索した位置</returns>
        Public Function IndexOf(ByVal value As Boolean) As Integer
            ' Returns the position of the first equal value, or -1 if there is none;
            ' IndexOf(False) on True, False, False gives 1.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定のindexに値を挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">bool値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Boolean)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションから指定の値を削除する
        ''' </summary>
        ''' <param name="value">bool値</param>
        Public Sub Remove(ByVal value As Boolean)
            ' Removes only the first equal value, and throws ArgumentException when no equal value
            ' is present.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内に指定の値があるかを判定する
        ''' </summary>
        ''' <param name="value">bool値</param>
        ''' <returns>コレクション内にあればtrue、なければfalse</returns>
        Public Function Contains(ByVal value As Boolean) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <returns>コピーしたコレクション</returns>
        Public Function Copy() As CBooleanCollection
            ' The copy holds its own values, so changing it leaves the source unchanged.
            Dim oret As New CBooleanCollection

            Dim onewitem As Boolean
            For Each onewitem In List
                oret.Add(onewitem)
            Next
            Return oret
        End Function

    End Class
End Namespace
