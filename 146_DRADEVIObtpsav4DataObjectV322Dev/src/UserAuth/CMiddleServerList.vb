' Wraps CollectionBase as a typed list of CMiddleServerControl items. The indexer and Add,
' IndexOf, Insert, Remove and Contains pass straight to the inner List, and reads are cast back to
' the item type. Copy rebuilds the list element by element with each item's Copy. Equals compares
' two lists by count and then position by position, so the same items in a different order are
' unequal.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' MiddleServerリストコレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), XmlType(Namespace:="DataObjectV322.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' プロパティ（インデクサ）
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>設定するMiddleServer情報</value>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get

                ' CType throws InvalidCastException if the inner list holds another type. An index
                ' outside 0 to Count - 1 raises ArgumentOutOfRangeException from the list.
                Return CType(List.Item(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)

                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' アイテム追加
        ''' </summary>
        ''' <param name="value">追加する要素</param>
        ''' <returns>コレクション内で追加した要素のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer

            ' Returns the zero-based position the item landed at, which equals Count before the
            ' call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' アイテムインデックス取得
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>検出された要素のインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer

            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' インデックス位置に要素挿入
        ''' </summary>
        ''' <param name="index">挿入先インデックス</param>
        ''' <param name="value">挿入する要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)

            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素の削除
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CMiddleServerControl)

            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素の存在判別
        ''' </summary>
        ''' <param name="value">検索する要素</param>
        ''' <returns>存在可否</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean

            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList

            ' A fresh list is filled in source order, so each index in the copy lines up with the
            ' same index here.
            Dim copyArrkey As New CMiddleServerList

            Dim i As Integer = 0

            For i = 0 To Me.Count - 1
                copyArrkey.Add(Me(i).Copy)
            Next

            Return copyArrkey

        End Function

        ''' <summary>
        ''' MiddleServer情報比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>一致：真、不一致：偽</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

            ' A Nothing argument counts as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False

            End If

            ' Different counts end the check before any element is touched, which also keeps
            ' objInfo(i) inside its range in the loop below.
            If objInfo.Count() <> Me.Count() Then
                Return False

            End If

            For i As Integer = 0 To Me.Count() - 1

                ' Each pair is compared through the argument's element. For example, with two
                ' lists of three items, a mismatch at index 1 returns False without looking at
                ' index 2.
                If objInfo(i).Equals(Me(i)) = False Then

                    Return False

                End If

            Next

            Return True

        End Function

    End Class
End Namespace
