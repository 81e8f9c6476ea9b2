' Typed list of CObjectIdMaskInfo on CollectionBase; CObjectIDMask loads, converts and saves mask
' entries in this form.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data.Info

Namespace FindDeviceWithSNMP.Parameter.ObjectIdMask.Data
#Region " Using "
#End Region

    Public Class CObjectIdMaskCollection
        Inherits CollectionBase

        Public Sub New()
        End Sub


        Public Default Property Item(ByVal index As Integer) As CObjectIdMaskInfo
            Get
                Return CType(List(index), CObjectIdMaskInfo)
            End Get
            Set(ByVal value As CObjectIdMaskInfo)
                List(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As CObjectIdMaskInfo) As Integer
            ' Returns the zero-based index of the added item.
            Return List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As CObjectIdMaskInfo) As Integer
            ' The Equals in CObjectIdMaskInfo overloads Object.Equals rather than overriding it,
            ' so IndexOf, Contains and Remove match by instance, not by field values. Remove of an
            ' absent item throws ArgumentException.
            Return List.IndexOf(value)
        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CObjectIdMaskInfo)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CObjectIdMaskInfo)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CObjectIdMaskInfo) As Boolean
            Return List.Contains(value)
        End Function

    End Class

End Namespace
