' Typed list of CKey built on CollectionBase: the typed members forward to the inner List and cast
' back to CKey on read. Copy makes a deep copy by copying each key in turn. Equals compares two
' lists position by position, so the same keys in a different order are unequal.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The index is zero-based; an index outside 0 to Count-1 makes the underlying list throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return CType(List(index), CKey)
            End Get
            Set(ByVal Value As CKey)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CKey) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference: the inner list calls Object.Equals,
        ''' which CKey does not override, so a different CKey instance with equal values is not
        ''' found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CKeyList
            Copy = New CKeyList
            For i As Integer = 0 To Me.Count - 1
                Copy.Add(Me.Item(i).Copy())
            Next
        End Function

        ''' <summary>
        ''' Returns False when objInfo is Nothing or the counts differ; otherwise CKey.Equals
        ''' decides at each index, so two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
