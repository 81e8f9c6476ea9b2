' Keeps an ordered, typed list of CConsumable entries on top of CollectionBase, exposed to XML
' under the namespace DataObjectV422.Device.AdminInfo. The indexer and the Add, IndexOf, Insert,
' Remove and Contains wrappers pass straight through to the inner List, with the parameter type
' fixed to CConsumable. Copy rebuilds the list from each element's own Copy. Equals compares the
' lengths first and then the elements position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Comsumable

Namespace AdminInfo

    ''' <summary>
    ''' 消耗品リスト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> _
Public Class CConsumableList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return DirectCast(List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加処理
        ''' </summary>
        ''' <param name="value">消耗品情報</param>
        Public Function Add(ByVal value As CConsumable) As Integer
            ' Returns the position the new entry took, which equals the Count before the call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス指定
        ''' </summary>
        ''' <param name="value">消耗品情報</param>
        Public Function IndexOf(ByVal value As CConsumable) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' インデックス指定で挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">消耗品情報</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">消耗品情報</param>
        Public Sub Remove(ByVal value As CConsumable)
            ' Removes only the first matching entry; if nothing matches, the list is left
            ' unchanged.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された要素が含まれているか確認する
        ''' </summary>
        ''' <param name="value">消耗品情報</param>
        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy機能
        ''' </summary>
        Public Function Copy() As CConsumableList
            ' オブジェクト生成
            Dim objInstance As New CConsumableList()
            Dim cnt As Integer
            ' For an empty list the loop runs zero times, and an empty copy is returned.
            For cnt = 0 To Count - 1
                objInstance.Add(Me.Item(cnt).Copy())
            Next
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            Dim i As Integer
            ' A Nothing argument is treated as unequal rather than throwing.
            If (objInfo Is Nothing) Then
                Return False
            End If
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For i = 0 To Me.Count - 1
                ' Order matters: the same entries in a different sequence compare unequal. Each
                ' pair is checked by calling Equals on the argument's entry.
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
