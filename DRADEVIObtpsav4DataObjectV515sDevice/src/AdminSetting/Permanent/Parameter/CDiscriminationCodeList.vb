' Holds an ordered list of CDiscriminationCodeinf entries on top of CollectionBase, with typed
' wrappers over the inherited List so callers need no casts. Copy builds a new list by copying
' each element in turn, and Equals walks both lists in step, comparing elements position by
' position. Both rely on the element class's own Copy and Equals overloads. Contains, IndexOf and
' Remove go through the inherited list, which matches entries with Object.Equals. Because the
' element class only overloads Equals and does not override it, these three find an entry by
' reference, not by an equal code.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    '''  スレーブ用　CDiscriminationCodeinfクラスのリスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDiscriminationCodeList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts with an empty inner list, so Count is 0 until Add or Insert is called.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデックスから CDiscriminationCodeinfオブジェクトを取得設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>変更不可</remarks>
        Default Public Property Item(ByVal index As Integer) As CDiscriminationCodeinf
            Get
                ' The cast back to the element type is needed under Option Strict. An index below
                ' 0, or at or beyond Count, throws from the inner list.
                Return CType(List(index), CDiscriminationCodeinf)
            End Get
            Set(ByVal value As CDiscriminationCodeinf)
                ' The new entry replaces the one at index. Count does not change, and the index
                ' must already exist.
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにCDiscriminationCodeinfオブジェクトを追加する
        ''' </summary>
        ''' <param name="value">追加する CDiscriminationCodeinfオブジェクト</param>
        ''' <returns>追加先のインデックス</returns>
        ''' <remarks>変更不可</remarks>
        Public Function Add(ByVal value As CDiscriminationCodeinf) As Integer
            ' Returns the position the entry took, which equals Count before the call. For
            ' example, it returns 3 when three entries were already held.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション内にある指定されたCDiscriminationCodeinfオブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="value">インデックスを返す CDiscriminationCodeinfオブジェクト</param>
        ''' <returns>指定されたCDiscriminationCodeinfオブジェクトのインデックス</returns>
        ''' <remarks>変更不可</remarks>
        Public Function IndexOf(ByVal value As CDiscriminationCodeinf) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' コレクションの指定された位置に CDiscriminationCodeinfオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入先のインデックス</param>
        ''' <param name="value">挿入するCDiscriminationCodeinfオブジェクト</param>
        ''' <remarks>変更不可</remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDiscriminationCodeinf)
            ' Shifts the entry at index and every entry after it up by one. An index equal to
            ' Count appends at the end.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトをコレクションから削除する
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks>変更不可</remarks>
        Public Sub Remove(ByVal value As CDiscriminationCodeinf)
            ' Matching is by reference, so a different object with the same code is not removed.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに指定されたオブジェクトが含まれているかどうかを返す
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>しているならTrue、そうでないならFalse</returns>
        ''' <remarks>変更不可</remarks>
        Public Function Contains(ByVal value As CDiscriminationCodeinf) As Boolean
            ' Returns True only when this exact object is in the list. An equal code held in
            ' another instance gives False.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 現在のオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>変更不可</remarks>
        Public Function Copy() As CDiscriminationCodeList
            Dim objInfo As New CDiscriminationCodeList

            ' Calling each element's Copy gives the new list its own element objects, so later
            ' edits to one list's entries do not show in the other. Order and count are kept.
            For ii As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(ii).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 現在のオブジェクトが指定されたオブジェクトと等しいかどうか調べます
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks>変更不可</remarks>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeList) As Boolean
            ' A Nothing argument counts as unequal rather than throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Differing counts end the check early, which lets the loop below index both lists
            ' over the same range.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For ii As Integer = 0 To Me.Count - 1
                ' Comparison is by position, so lists holding the same codes in a different order
                ' are unequal. A Nothing entry in either list raises an exception instead of
                ' returning False.
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
