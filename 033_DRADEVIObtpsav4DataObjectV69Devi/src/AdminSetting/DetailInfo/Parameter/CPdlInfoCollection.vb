' Wraps CollectionBase as a list typed to CPdlInfo, adding a deep Copy and an element-wise,
' order-sensitive Equals. Item casts each stored object back to CPdlInfo with DirectCast.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.DetailInfo.Parameter")> Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return DirectCast(Me.List.Item(index), CPdlInfo)
            End Get
            Set(ByVal value As CPdlInfo)
                Me.List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains rely on the list's Object.Equals lookup, which CPdlInfo
        ''' does not override. They therefore find an element only by the same reference, not by
        ''' equal field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfoCollection

            Dim objNewInstance As New CPdlInfoCollection
            ' Copies each element through CPdlInfo.Copy in index order, so the new collection
            ' keeps the same order and shares no element objects with this one.
            For intIndex As Integer = 0 To Me.Count - 1
                objNewInstance.Add(Me.Item(intIndex).Copy)
            Next intIndex
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' Collections of different lengths are unequal without any element being inspected.
            If objInfo.Count <> Me.Count Then Return False

            ' Compares position by position, so the same entries in a different order are unequal.
            ' For example, with two entries each, a Version mismatch at index 1 returns False
            ' after index 0 has matched.
            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next intIndex
            Return True
        End Function

    End Class
End Namespace
