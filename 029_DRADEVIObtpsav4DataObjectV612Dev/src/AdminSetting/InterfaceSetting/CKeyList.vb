' Keeps an ordered list of CKey entries on CollectionBase; CWep holds it as its key list and it is
' serialized as a sequence. Typed members forward to CollectionBase.List, and Copy rebuilds the
' list from each key's Copy. Equals requires the same count and pairwise-equal keys in the same
' positions.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' キーリストクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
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
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                ' A position outside 0..Count-1 throws ArgumentOutOfRangeException. CollectionBase
                ' rejects Nothing on add, insert and set, so Copy and Equals never meet a Nothing
                ' item stored through List.
                Return CType(MyBase.List.Item(index), CKey)
            End Get
            Set(ByVal Value As CKey)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        '''  AddメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Add(ByVal value As CKey) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' indexOfメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function IndexOf(ByVal value As CKey) As Integer
            ' CKey does not override Object.Equals, so lookup and removal find only the same
            ' instance, not a key with equal fields.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' InsertメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CKey)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' RemoveメソッドをPublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Sub Remove(ByVal value As CKey)
            ' A key that is not in the list makes CollectionBase throw ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッドをpublic関数としてオーバーライド
        ''' </summary>
        Public Overloads Function Contains(ByVal value As CKey) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーメソッド(Deep)
        ''' </summary>
        Public Function Copy() As CKeyList
            Dim copyObj As New CKeyList                                 'コレクション生成
            For i As Integer = 0 To Me.Count - 1
                ' CKey.Copy makes new key objects, so the copy and this list share no CKey, and
                ' editing a key in one leaves the other alone.
                copyObj.Add(Me.Item(i).Copy)                            '各要素のコピーをコレクションにAdd
            Next
            Return copyObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト（自分自身を除く）</param>
        ''' <returns>True or False</returns>
        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            ' A Nothing argument gives False instead of throwing, which lets CWep.Equals compare
            ' against a wep whose KeyList was set to Nothing.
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
