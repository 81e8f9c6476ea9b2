' Holds an ordered list of CConstraintsDataInf entries on top of CollectionBase: the inner List
' stores and validates the entries, and the members here add typed access. The indexer, Add,
' Insert, Remove, IndexOf and Contains pass straight through to that List, so positions start at 0
' and follow insertion order. Copy builds a new list from each entry's own Copy. Equals compares
' two lists entry by entry at matching positions.
Imports System.Collections

''' ************************************************************************************************
''' <summary>
''' 可変データ処理設定のアプリケーションのリスト
''' </summary>
''' ************************************************************************************************
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV521.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase


    ''' *******************************************************************************
    ''' <summary>
    ''' アプリケーションのリストのインデックス
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' *******************************************************************************
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' DirectCast needs the stored object to be a CConstraintsDataInf, and an index below 0
            ' or not less than Count makes the inner list throw ArgumentOutOfRangeException.
            Return DirectCast(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

    ''' *******************************************************************************
    ''' <summary>
    ''' アプリケーションのコレクションに新しい要素を追加します
    ''' </summary>
    ''' <param name="value">追加する要素</param>
    ''' *******************************************************************************
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns the 0-based position of the new entry, which equals Count minus one after the
        ' call. CollectionBase's default validation rejects Nothing with ArgumentNullException.
        Add = List.Add(value)
    End Function

    ''' *******************************************************************************
    ''' <summary>
    ''' アプリケーションのコレクション内の要素のインデックス位置を決定します
    ''' </summary>
    ''' <param name="value">要素を決定します</param>
    ''' *******************************************************************************
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' The inner list matches entries with Object.Equals, so a hit depends on how
        ' CConstraintsDataInf answers Equals(Object). The result is -1 when nothing matches.
        IndexOf = List.IndexOf(value)
    End Function

    ''' *******************************************************************************
    ''' <summary>
    ''' アプリケーションを追加する
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <param name="value">追加するアプリケーション</param>
    ''' *******************************************************************************
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    ''' *******************************************************************************
    ''' <summary>
    ''' 可変データ処理設定のアプリケーションのコレクションから要素を削除します
    ''' </summary>
    ''' <param name="value">該当の要素を使用して値を指定します</param>
    ''' *******************************************************************************
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when the value is not in the list. When the list
        ' holds several matching entries, only the first one is removed.
        List.Remove(value)
    End Sub

    ''' *******************************************************************************
    ''' <summary>
    ''' 可変データ処理設定のアプリケーションのコレクション内の要素を返すブール値を決定します
    ''' </summary>
    ''' <param name="value">要素値</param>
    ''' *******************************************************************************
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Contains = List.Contains(value)
    End Function

    ''' *******************************************************************************
    ''' <summary>
    ''' インスタンスのコピーを作成します
    ''' </summary>
    ''' *******************************************************************************
    Public Function Copy() As CConstraintsDataList
        Copy = New CConstraintsDataList
        For i As Integer = 0 To Me.Count - 1
            ' Entries are copied in index order through each entry's own Copy, so the new list has
            ' the same count and order as this one.
            Copy.Add(Me.Item(i).Copy)
        Next i
    End Function

    ''' *******************************************************************************
    ''' <summary>
    ''' インスタンスのデータを比較します
    ''' </summary>
    ''' *******************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' A Nothing argument is unequal to any list, including an empty one.
        If objInfo Is Nothing Then
            Return False
        End If

        ' Lists of different length are unequal at once. Otherwise entries are compared pair by
        ' pair at the same index, so [A, B] and [B, A] are unequal, and two empty lists are equal.
        If objInfo.Count <> Count Then
            Return False

        Else
            For i As Integer = 0 To Count - 1
                ' The other list's entry is the receiver and this list's entry is the argument.
                If Not objInfo.Item(i).Equals(Item(i)) Then
                    Return False
                End If
            Next i

        End If
        Return True
    End Function

End Class
