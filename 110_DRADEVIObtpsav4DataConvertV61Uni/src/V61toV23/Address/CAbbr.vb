' Converts V61 abbreviated-address data down to V23 by chaining two converters. Each method first
' builds a V30 intermediate with this library's V61→V30 converter. It then passes that
' intermediate to the matching V30→V23 converter from the V30 library, so the V23 result comes
' entirely from those two steps.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V61toV23.Address
    Public Class CAbbr

#Region "Convert a Collection of objects to another Collection"

        Public Shared Overloads Function CreateCollection( _
                ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection) _
                As DataObjectV23.Device.Address.CAbbrCollection

            Dim list As DataObjectV30.Device.Address.CAbbrCollection

            list = UnityToUnity.V61toV30.Address.CAbbr.CreateCollection(sourceList)

            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(list)

        End Function


        ''' <summary>
        ''' The whole source list is converted to V30 first. The in-place updates to destList and
        ''' the returned count come from the V30→V23 MoveCollection, using the same start index.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim oSupperList As DataObjectV30.Device.Address.CAbbrCollection = UnityToUnity.V61toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim intCount As Integer = DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(oSupperList, destList, intStartIndex)
            Return intCount
        End Function
#End Region

#Region "Convert an object to another"

        ''' <summary>
        ''' The intermediate is built with no destination. Only the final V30→V23 step receives the
        ''' caller's dest.
        ''' </summary>
        Public Shared Overloads Function ConvertItem(ByVal source As DataObjectV61.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

            Dim oSupperItem As DataObjectV30.Device.Address.CAbbr
            oSupperItem = UnityToUnity.V61toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(oSupperItem, dest)

        End Function

#End Region

    End Class

End Namespace
