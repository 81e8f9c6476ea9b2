' Keeps an ordered list of CSizeCounter entries in a typed CollectionBase wrapper, which
' XmlSerializer reads and writes through its integer indexer and Add method. Copy rebuilds the
' list from CSizeCounter.Copy of each entry. Equals compares counts first and then entries by
' position using CSizeCounter.Equals. IndexOf, Contains and Remove go through the inherited list,
' so they match entries by reference.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' SizeCounter情報クラスコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits CollectionBase

        ''' <summary>
        ''' SizeCounter情報クラスコレクションの新しいインスタンスを生成する
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 配列処理用プロパティ
        ''' </summary>
        ''' <param name="index">格納場所を指すインデックス</param>
        ''' <remarks>値</remarks>
        Default Public Property Item(ByVal index As Integer) As CSizeCounter
            Get
                ' Option Strict On requires the explicit CType from the untyped inner list.
                Return CType(List.Item(index), CSizeCounter)
            End Get
            Set(ByVal value As CSizeCounter)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトを配列の末尾に追加
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>挿入されたインデックス。-1の場合は失敗</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSizeCounter) As Integer
            ' Returns the zero-based index of the new entry. Nothing is rejected by CollectionBase
            ' validation with ArgumentNullException rather than by a returned value.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' オブジェクトの配列上の位置を取得します
        ''' </summary>
        ''' <param name="value">一致する値</param>
        ''' <returns>一致した値のインデックス。-1の場合は一致する値なし</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            ' CSizeCounter does not override Object.Equals, so only the same instance is found; a
            ' copy with equal content gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトを配列の指定した位置に挿入
        ''' </summary>
        ''' <param name="index">挿入する位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトを配列から削除
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSizeCounter)
            ' If the value is not in the list, the inherited Remove throws ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトへの参照が配列に含まれているかを判断
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>見つかった場合はTrue、それ以外の場合はFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' SizeCounter情報クラスコレクションの内容を複製する
        ''' </summary>
        ''' <returns>Copyしたコレクション</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterCollection

            Dim objNewList As New CSizeCounterCollection

            For intno As Integer = 0 To Me.Count - 1
                ' Each entry is duplicated with CSizeCounter.Copy, so the new collection shares no
                ' entries with this one.
                objNewList.Add(Me.Item(intno).Copy)
            Next
            Return objNewList

        End Function

        ''' <summary>
        ''' SizeCounter情報クラスコレクションの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較SizeCounter情報クラスコレクション</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean

            ' 件数確認
            If objInfo Is Nothing Then
                Return False
            End If

            ' Differing counts return False at once, e.g. 3 entries against 2. Two empty
            ' collections skip the loop and return True.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For intno As Integer = 0 To Me.Count - 1
                ' Order matters: entries are compared at the same index, and the first mismatch
                ' ends the check.
                If Not objInfo.Item(intno).Equals(Me.Item(intno)) Then
                    Return False
                End If
            Next

            Return True

        End Function

    End Class
End Namespace
