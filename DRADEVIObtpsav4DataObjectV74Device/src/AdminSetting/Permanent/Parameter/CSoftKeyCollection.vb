Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The soft keys of the operation panel, in panel order.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSoftKeyCollection
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As CSoftKey
            Get
                Return CType(List.Item(index), CSoftKey)
            End Get
            Set(ByVal Value As CSoftKey)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CSoftKey) As Integer
            Return (List.Add(value))
        End Function

        Public Function Copy() As CSoftKeyCollection
            Dim objCopy As New CSoftKeyCollection
            For i As Integer = 0 To Count - 1
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return (objCopy)
        End Function

        ''' <summary>
        ''' Order matters: the same keys in a different order compare unequal. A Nothing argument
        ''' gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSoftKeyCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
