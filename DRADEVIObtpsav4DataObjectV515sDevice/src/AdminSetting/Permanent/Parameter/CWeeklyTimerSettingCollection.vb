' Keeps an ordered list of CWeeklyTimerSetting on top of CollectionBase, adding typed list
' operations, an element-by-element Copy and Equals, and a lookup by day code. Add, Insert and the
' indexer setter go through CollectionBase.List, whose default validation rejects Nothing, so
' every stored element is an instance and Copy and Equals can call members on each one. IndexOf,
' Contains and Remove rely on Object.Equals, which the element type only overloads, so they match
' the same object. Equals here compares contents instead.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    '*****************************************************************************
    '*　機能：WeeklyTimerSettingのコレクションクラス
    '*****************************************************************************
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSettingCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        '****************************************************************************
        '*　機能：インデクサ
        '*　引数：コレクション内アイテムのインデックス番号
        '*　戻値：コレクション内のアイテム
        '*　備考：
        '****************************************************************************
        Public Default Property Item(ByVal index As Integer) As CWeeklyTimerSetting
            Get
                ' An index outside 0 to Count - 1 throws.
                Return CType(List(index), CWeeklyTimerSetting)
            End Get
            Set(ByVal Value As CWeeklyTimerSetting)
                List(index) = Value
            End Set
        End Property


        '****************************************************************************
        '*　機能：オブジェクトの追加を行う関数
        '*　引数：追加するオブジェクト
        '*　戻値：インデックス番号
        '****************************************************************************
        Public Function Add(ByVal value As CWeeklyTimerSetting) _
                                            As Integer
            ' Returns the position of the new element, which is Count - 1 after the call; adding
            ' Nothing throws.
            Return (List.Add(value))
        End Function


        '****************************************************************************
        '*　機能：オブジェクトを検索するメソッド
        '*　引数：検索するオブジェクト
        '*　戻値：インデックス番号
        '*　備考：
        '****************************************************************************
        Public Function IndexOf(ByVal value As CWeeklyTimerSetting) _
                              As Integer
            ' Matches by reference. A Copy of a stored entry gives -1 even when Equals would
            ' report it equal.
            Return (List.IndexOf(value))
        End Function

        '****************************************************************************
        '*　機能：オブジェクトの挿入を行うメソッド
        '*　引数：挿入するインデックス番号、挿入するオブジェクト
        '*　戻値：なし
        '*　備考：
        '****************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
            ' index may be from 0 to Count; Count appends to the end, and a larger value throws.
            List.Insert(index, value)

        End Sub

        '****************************************************************************
        '*　機能：オブジェクトの削除を行うメソッド
        '*　引数：削除するオブジェクト
        '*　戻値：なし
        '*　備考：
        '****************************************************************************
        Public Sub Remove(ByVal value As CWeeklyTimerSetting)
            ' Removes the first element that is the same object. CollectionBase throws
            ' ArgumentException when no element matches.
            List.Remove(value)

        End Sub

        '****************************************************************************
        '*　機能：オブジェクトがコレクション内に存在するかを調査するメソッド
        '*　引数：検索するオブジェクト
        '*　戻値：True, False
        '*　備考：
        '****************************************************************************
        Public Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
            ' Reference test, same as IndexOf.
            Return (List.Contains(value))
        End Function


        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：コピーされたオブジェクト
        '****************************************************************************
        Public Function Copy() As CWeeklyTimerSettingCollection

            ' CopyTo a new instance 
            Dim instance As New CWeeklyTimerSettingCollection

            Dim i As Integer
            For i = 0 To Count - 1
                ' Each entry is copied through its own Copy, and the order is kept, so the new
                ' collection holds no entries of this one.
                instance.Add(Me(i).Copy())
            Next

            ' return new instance
            Return instance
        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean

            ' objInfo is null
            If objInfo Is Nothing Then
                Return False
            End If

            ' Count
            If Not (objInfo.Count = Me.Count) Then
                ' Collections of different length are unequal before any element is looked at.
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements are compared position by position, so the same entries in another order
                ' make the collections unequal. Both sides are typed, so the CWeeklyTimerSetting
                ' overload of Equals is called.
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next


            'Return TRUE
            Return True
        End Function

#Region " GetItem "

        '****************************************************************************
        '*　機能：曜日を指定している設定値を取得する
        '*　引数：曜日
        '*　戻値：検索した結果の設定値
        '****************************************************************************
        Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting

            Dim i As Integer
            For i = 0 To Count - 1
                ' Returns the first match in index order. It is the stored instance itself, so
                ' changes to it change this collection.
                If Me(i).Week = _Week Then
                    Return Me(i)
                End If
            Next

            ' Returned when no entry has that day code, including for an empty collection, so
            ' callers must test for Nothing.
            Return Nothing
        End Function

#End Region

    End Class ' CWeeklyTimerSettingCollection

End Namespace
