' Keeps an ordered list of strings in a typed CollectionBase wrapper, which XmlSerializer reads
' and writes through its integer indexer and Add method. Copy builds a new list holding the same
' strings. Equals compares counts and then the strings at each index with ordinal String.Equals.
' Unlike the entry-object collections, IndexOf, Contains and Remove here match by string value,
' because String overrides Object.Equals.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 複数で値を管理するコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList
        Inherits CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' 配列処理用プロパティ
        ''' </summary>
        ''' <param name="index">格納場所を指すインデックス</param>
        ''' <value>設定する値</value>
        ''' <remarks>値</remarks>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' Option Strict On requires the explicit CType from the untyped inner list.
                Return CType(List.Item(index), String)
            End Get
            Set(ByVal value As String)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトを配列の末尾に追加
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>挿入された位置。-1の場合は失敗</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As String) As Integer
            ' Returns the zero-based index of the new item. Nothing is refused with
            ' ArgumentNullException by CollectionBase validation, so items added this way are
            ' never Nothing.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' オブジェクトの配列上の位置を取得します
        ''' </summary>
        ''' <param name="value">一致する値</param>
        ''' <returns>一致した値のインデックス。-1の場合は一致する値なし</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As String) As Integer
            ' Finds the first equal string, e.g. "A" in ["B", "A", "A"] gives 1, and returns -1
            ' when absent.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトを配列の指定した位置に挿入
        ''' </summary>
        ''' <param name="index">挿入する位置のインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトを配列から削除
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As String)
            ' Removes only the first matching string. A missing string makes the inherited Remove
            ' throw ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクトへの参照が配列に含まれているかを判断
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>見つかった場合はTrue、それ以外の場合はFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaticMultipleValueList

            Dim objNewList As New CStaticMultipleValueList

            For intno As Integer = 0 To Me.Count - 1
                ' Strings are immutable, so adding the same references still gives a list
                ' independent of this one.
                objNewList.Add(Me.Item(intno))
            Next
            Return objNewList

        End Function

        ''' <summary>
        ''' 情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean

            ' 件数確認
            If objInfo Is Nothing OrElse Not objInfo.Count = Me.Count Then
                Return False
            End If

            For intno As Integer = 0 To Me.Count - 1
                ' Compares each index ordinally and case-sensitively, so ["a", "b"] against ["a",
                ' "B"] returns False at index 1.
                If Not objInfo.Item(intno).Equals(Me.Item(intno)) Then
                    Return False
                End If
            Next
            Return True

        End Function

    End Class
End Namespace
