' Keeps an ordered list of CTray objects, written to XML under the type name TrayList, with typed
' members that forward to CollectionBase.List. Copy makes a new list of tray copies built by
' CTray.Copy. Equals matches the count and then each position with CTray.Equals, so two lists
' holding equal trays in different orders are not equal.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' トレイコレクションクラス
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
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
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                ' A position outside 0..Count-1 throws ArgumentOutOfRangeException. Nothing cannot
                ' be stored, because CollectionBase validation rejects it on add, insert and set.
                Return CType(MyBase.List.Item(index), CTray)
            End Get
            Set(ByVal Value As CTray)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        '''  AddメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Add(ByVal value As CTray) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' indexOfメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function IndexOf(ByVal value As CTray) As Integer
            ' CTray does not override Object.Equals, so IndexOf, Contains and Remove match only
            ' the same instance; a tray from Copy is not found here even though CTray.Equals calls
            ' it equal.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' InsertメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CTray)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' RemoveメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As CTray)
            ' A tray that is not in the list makes CollectionBase throw ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッドをpublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Contains(ByVal value As CTray) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーメソッド(Deep)
        ''' </summary>
        Public Function Copy() As CTrayCollection
            Dim copyObj As New CTrayCollection
            For i As Integer = 0 To Me.Count - 1
                copyObj.Add(Me.Item(i).Copy)        '各要素のコピーをコレクションにAdd
            Next
            Return copyObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Me.Count Then
                Return False
            End If
            For ind As Integer = 0 To Count - 1
                If Not objInfo.Item(ind).Equals(Me.Item(ind)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
