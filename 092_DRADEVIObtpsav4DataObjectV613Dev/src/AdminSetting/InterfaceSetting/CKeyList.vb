' Keeps an ordered list of CKey entries on CollectionBase. Copy adds a copy of each key in the
' same order. Equals requires the same count and equal keys at each position.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CKey
            Set(ByVal Value As CKey)
                List(index) = Value
            End Set
            Get
                ' The index must lie in 0 to Count - 1; otherwise the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CKey)
            End Get
        End Property

        Public Function Add(ByVal value As CKey) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookup uses Object.Equals, which CKey does not override, so only the same instance
        ''' matches; Contains and Remove behave the same way.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CKeyList
            Dim objInfo As New CKeyList
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                ' Each element must be non-Nothing because its Copy is called.
                objInfo.Add(Me.Item(intIndex).Copy)
            Next
            Return (objInfo)
        End Function

        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' Lists of different lengths are unequal at once; two empty lists are equal.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                ' Calls CKey.Equals on the other list's element, so neither list may hold Nothing
                ' at this position.
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

    End Class
End Namespace
