' Keeps an ordered, typed collection of tray status objects on top of CollectionBase, serialized
' under the PartStatus namespace. The typed members pass straight to the inner list, which is cast
' back to CFeedTrayStatus on read. Copy and Equals go through the entries by index and call each
' entry's Copy and Equals. After Copy the new list holds the copies that Copy returns, and two
' lists match only when their entries agree position by position.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList
        Inherits CollectionBase


        '----------------------------------------------------------------
        ' 要素の参照処理(Int指定)
        '----------------------------------------------------------------
        ' 概要    ：コレクションの要素を参照する
        ' 機能    ：コレクションの要素を返し、send(Int指定)に対する代入処理を行う
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                ' The inner list stores Object, so the getter casts with CType. An index outside 0
                ' to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(list.Item(index), CFeedTrayStatus)
            End Get

            Set(ByVal Value As CFeedTrayStatus)
                list.Item(index) = Value
            End Set
        End Property

        '----------------------------------------------------------------
        ' 要素追加処理
        '----------------------------------------------------------------
        ' 概要    ：コレクションに要素を追加する
        ' 機能    ：コレクションに要素を追加する
        ' 戻り値  ：追加された要素のIndex値
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            ' CollectionBase throws ArgumentNullException for Nothing, so entries are never
            ' Nothing, and Copy and Equals can call members on each one.
            Return (list.Add(value))
        End Function

        '----------------------------------------------------------------
        ' 要素の検索処理
        '----------------------------------------------------------------
        ' 概要    ：コレクション中から要素を検索する
        ' 機能    ：コレクション中から要素を検索し見つかった場合は、そのIndex値を返す
        ' 戻り値  ：要素のIndex値（見つからない場合は-1）
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            ' IndexOf, Contains and Remove match by Object.Equals, which CFeedTrayStatus does not
            ' override, so only the same instance is found, never an equal copy.
            Return list.IndexOf(value)
        End Function

        '----------------------------------------------------------------
        ' 要素挿入処理
        '----------------------------------------------------------------
        ' 概要    ：コレクションに要素を挿入する
        ' 機能    ：コレクションに要素を挿入する
        ' 戻り値  ：無し
        Public Sub Insert(ByVal index As Integer, _
                        ByVal value As CFeedTrayStatus)
            list.Insert(index, value)
        End Sub

        '----------------------------------------------------------------
        ' 要素の削除処理
        '----------------------------------------------------------------
        ' 概要    ：コレクションの要素を削除する
        ' 機能    ：コレクションから要素を削除する
        ' 戻り値  ：無し
        Public Sub Remove(ByVal value As CFeedTrayStatus)
            ' Removing a value that is not present raises ArgumentException from CollectionBase.
            list.Remove(value)
        End Sub

        '----------------------------------------------------------------
        ' 要素の存在確認処理
        '----------------------------------------------------------------
        ' 概要    ：コレクション中から要素の存在を確認する
        ' 機能    ：コレクション中から該当する要素が存在するか確認し、存在すればTrueを返す
        ' 戻り値  ：true:存在する false:存在しない
        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return list.Contains(value)
		End Function

		' 複製メソッド
		Public Function Copy() As CFeedTrayStatusList
			Dim objCopy As New CFeedTrayStatusList
			Dim i As Integer
			' For an empty list the loop does not run and an empty list comes back.
			For i = 0 To Count - 1
				objCopy.Add(Me.Item(i).Copy)
			Next
			Return objCopy
		End Function

        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            '要素数の比較
            If objInfo Is Nothing Then
                Return False
            ElseIf Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            ' コレクション内のデバイス情報分回す。
            Dim i As Integer
            ' Both counts are equal by this point, so indexes 0 to Count - 1 are valid in both
            ' lists. Comparing [A, B] against [B, A] fails at index 0.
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
