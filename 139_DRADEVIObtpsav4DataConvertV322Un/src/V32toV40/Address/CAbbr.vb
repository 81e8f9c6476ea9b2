' Exposes the address abbreviation conversions from the V32 data objects to the V40 ones under
' this project's V32toV40 namespace. Each call is handed, with its arguments unchanged, to the
' class of the same name in the DataConvertV40 library, and its result is returned as is; no state
' is kept here.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V32toV40.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef on both sides, so if the library method assigns a new collection, the
        ''' caller's variable sees it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class

End Namespace
