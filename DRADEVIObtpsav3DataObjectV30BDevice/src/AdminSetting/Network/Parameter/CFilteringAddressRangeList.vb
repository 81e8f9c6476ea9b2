' Keeps the ordered list of address filtering ranges on top of CollectionBase, with typed methods
' that pass straight to the underlying list. Copy builds a new list whose ranges are each copied
' separately, so editing either list or its ranges leaves the other unchanged. Equals compares
' position by position, so order matters as well as content.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CFilteringAddressRangeList
        Inherits CollectionBase


        ''' <summary>IP アドレス フィルタリング設定の属性をリストで持つ</summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Shadows Property Item(ByVal index As Integer) As CFilteringAddressRange
            Get
                ' The element is cast back to CFilteringAddressRange; index must lie between 0 and
                ' Count - 1.
                Return CType(List.Item(index), CFilteringAddressRange)
            End Get
            Set(ByVal value As CFilteringAddressRange)
                ' Replaces the element at index in place; Count does not change.
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CFilteringAddressRange) As Integer
            ' Returns the position at which the new range was appended, which is Count - 1 after
            ' the call.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CFilteringAddressRange) As Integer
            ' The list matches by Object.Equals, which CFilteringAddressRange overloads but does
            ' not override, so only the same instance is found; IndexOf(range.Copy) returns -1.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFilteringAddressRange)
            ' index may run from 0 to Count, and later elements shift up by one.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFilteringAddressRange)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFilteringAddressRange) As Boolean
            ' Like IndexOf, this matches the same instance, not a range with equal fields.
            Return List.Contains(value)
        End Function

        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFilteringAddressRangeList
            ' Each range is copied through its own Copy, giving a deep copy; an empty list yields
            ' an empty list.
            Dim objInfo As New CFilteringAddressRangeList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFilteringAddressRangeList) As Boolean
            ' A Nothing argument is treated as unequal rather than compared.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length are unequal before any element is compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Uses the typed range Equals at each index, so [A, B] and [B, A] are unequal even
                ' though they hold the same ranges.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
