Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V401toV23.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The first stage only builds a v3.0 collection. The insert into destList at
            ' intStartIndex, and the returned integer, come from the v3.0-to-v2.3 MoveCollection.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' The v3.0 stage gets Nothing, so it builds its own object. dest goes only to the
            ' second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
