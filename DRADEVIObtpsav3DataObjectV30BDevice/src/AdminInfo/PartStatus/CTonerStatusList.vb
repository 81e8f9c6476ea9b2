' Stores an ordered, typed list of CTonerStatus entries on CollectionBase. The Default Item and
' the typed Add let XmlSerializer write and rebuild the list. Copy clones each entry into a new
' list, and Equals compares two lists entry by entry with CTonerStatus's field-wise Equals.
' IndexOf, Contains and Remove go through Object.Equals instead, so they find only the same
' instance, not an equal copy.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits CollectionBase

        '----------------------------------------------------------------
        ' 要素の参照処理(Int指定)
        '----------------------------------------------------------------
        ' 概要    ：コレクションの要素を参照する
        ' 機能    ：コレクションの要素を返し、指定位置への代入処理を行う
        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                ' Indexes outside 0 to Count - 1 throw ArgumentOutOfRangeException. The setter
                ' runs CollectionBase validation, which rejects Nothing.
                Return CType(list.Item(index), CTonerStatus)
            End Get

            Set(ByVal Value As CTonerStatus)
                list.Item(index) = Value
            End Set
        End Property

        '----------------------------------------------------------------
        ' 要素追加処理
        '----------------------------------------------------------------
        ' 概要    ：コレクションに要素を追加する
        ' 戻り値  ：追加された要素のIndex値
        Public Function Add(ByVal value As CTonerStatus) As Integer
            ' Returns the new entry's index, which equals the Count before the call; adding to an
            ' empty list returns 0.
            Return (list.Add(value))
        End Function

        '----------------------------------------------------------------
        ' 要素の検索処理
        '----------------------------------------------------------------
        ' 概要    ：コレクション中から要素を検索する
        ' 戻り値  ：要素のIndex値（見つからない場合は-1）
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return list.IndexOf(value)
        End Function

        '----------------------------------------------------------------
        ' 要素挿入処理
        '----------------------------------------------------------------
        ' 概要    ：コレクションに要素を挿入する
        ' 戻り値  ：無し
        Public Sub Insert(ByVal index As Integer, _
                        ByVal value As CTonerStatus)
            ' index may equal Count, in which case the entry is appended; a larger or negative
            ' index throws ArgumentOutOfRangeException.
            list.Insert(index, value)
        End Sub

        '----------------------------------------------------------------
        ' 要素の削除処理
        '----------------------------------------------------------------
        ' 概要    ：コレクションの要素を削除する
        ' 戻り値  ：無し
        Public Sub Remove(ByVal value As CTonerStatus)
            list.Remove(value)
        End Sub

        '----------------------------------------------------------------
        ' 要素の存在確認処理
        '----------------------------------------------------------------
        ' 概要    ：コレクション中から要素の存在を確認する
        ' 戻り値  ：true:存在する false:存在しない
        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            ' Matches by reference, so a Copy of an entry in this list is not reported as
            ' contained.
            Return list.Contains(value)
        End Function

        ' 複製メソッド
        Public Function Copy() As CTonerStatusList
            Dim objCopy As New CTonerStatusList
            Dim i As Integer
            For i = 0 To Count - 1
                ' Entries are cloned, not shared, so editing the copy leaves this list unchanged.
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return objCopy
        End Function

        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            '要素数の比較
            If objInfo Is Nothing Then
                Return False
            ElseIf Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            ' コレクション内のトナー情報分回す。
            Dim i As Integer
            For i = 0 To Me.Count - 1
                '要素同士の比較
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
End Namespace
