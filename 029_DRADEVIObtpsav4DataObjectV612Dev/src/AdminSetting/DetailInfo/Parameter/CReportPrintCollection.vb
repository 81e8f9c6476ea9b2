' Keeps an ordered list of strings on CollectionBase for XML serialization, with typed members
' that forward to CollectionBase.List. Because the items are strings, Copy can reuse each
' reference, and lookup and removal match by text rather than by instance. Equals checks the count
' and then each position with ordinal, case-sensitive comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' レポートプリントコレクションクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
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
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' A position outside 0..Count-1 throws ArgumentOutOfRangeException.
                Return CType(MyBase.List.Item(index), String)
            End Get
            Set(ByVal Value As String)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        '''  AddメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Add(ByVal value As String) As Integer
            ' CollectionBase validation throws ArgumentNullException for Nothing, so items added
            ' through List are never Nothing, and Equals relies on that when it calls Equals on
            ' each item.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' indexOfメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function IndexOf(ByVal value As String) As Integer
            ' String overrides Object.Equals, so lookup is by value: a different instance with the
            ' same text is found, while a difference only in letter case is not.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' InsertメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As String)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' RemoveメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As String)
            ' Removes only the first matching string; a string that is not present makes
            ' CollectionBase throw ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッドをpublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Contains(ByVal value As String) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーメソッド(Shallow)
        ''' </summary>
        Public Function Copy() As CReportPrintCollection
            Dim copyObj As New CReportPrintCollection
            For i As Integer = 0 To Me.Count - 1
                ' Strings are immutable, so adding the same reference still gives a copy that
                ' later changes to either list cannot affect.
                copyObj.Add(Me.Item(i))                                 '各要素のコピーをコレクションにAdd
            Next
            Return copyObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Me.Count Then
                Return False
            End If
            For ind As Integer = 0 To Count - 1
                ' Example: ["a", "b"] against ["a", "B"] passes the count check and returns False
                ' at index 1.
                If Not objInfo.Item(ind).Equals(Me.Item(ind)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
