' Keeps an ordered, typed list of CPdlInfo objects on top of CollectionBase, which XmlSerializer
' writes as a sequence of items. Every typed member passes through CollectionBase.List, whose
' validation rejects Nothing items. Copy builds a new list from each element's own Copy, and
' Equals compares the lists position by position with CPdlInfo.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' PDL情報コレクションクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                ' An index outside 0..Count-1 throws ArgumentOutOfRangeException; the cast cannot
                ' fail for items added through this class's typed members.
                Return CType(MyBase.List.Item(index), CPdlInfo)
            End Get
            Set(ByVal Value As CPdlInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        '''  AddメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Add(ByVal value As CPdlInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' indexOfメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function IndexOf(ByVal value As CPdlInfo) As Integer
            ' Matching uses Object.Equals, which CPdlInfo does not override, so IndexOf, Contains
            ' and Remove find only the same instance: a Copy with identical values gives -1 here.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' InsertメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' RemoveメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As CPdlInfo)
            ' Removes the first occurrence only; an instance that is not in the list makes
            ' CollectionBase throw ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッドをpublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Contains(ByVal value As CPdlInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーメソッド(Deep)
        ''' </summary>
        Public Function Copy() As CPdlInfoCollection
            Dim copyObj As New CPdlInfoCollection
            For i As Integer = 0 To Me.Count - 1
                ' Each element goes through CPdlInfo.Copy, so changing a property on an item in
                ' the result leaves this collection's items unchanged.
                copyObj.Add(Me.Item(i).Copy)                            '各要素のコピーをコレクションにAdd
            Next
            Return copyObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Me.Count Then
                Return False
            End If
            ' Order matters: lists [A, B] and [B, A] have the same Count but fail at index 0. Two
            ' empty lists are equal.
            For ind As Integer = 0 To Count - 1
                If Not objInfo.Item(ind).Equals(Me.Item(ind)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
