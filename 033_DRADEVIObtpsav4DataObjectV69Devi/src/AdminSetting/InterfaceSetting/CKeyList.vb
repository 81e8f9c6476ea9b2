' Keeps an ordered list of CKey objects on CollectionBase. Copy makes a deep copy by adding each
' key's own Copy. Equals first checks that the counts match, then calls CKey.Equals on the keys at
' each index.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CKeyList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                ' DirectCast needs the stored element to be a CKey. An index outside 0 to Count -
                ' 1 makes the base list throw ArgumentOutOfRangeException.
                Return DirectCast(Me.List.Item(index), CKey)
            End Get
            Set(ByVal value As CKey)
                Me.List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CKey) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CKey) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which CKey does not override,
            ' so they find only the same CKey instance and not an equal copy.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKeyList

            Dim objNewInstance As New CKeyList
            For intIndex As Integer = 0 To Me.Count - 1
                ' Each key is duplicated, so editing a key in the copy leaves the source list's
                ' key unchanged.
                objNewInstance.Add(Me.Item(intIndex).Copy)
            Next intIndex
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                ' Keys are compared by position, so the same two keys in swapped order return
                ' False.
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next intIndex
            Return True
        End Function

    End Class
End Namespace
