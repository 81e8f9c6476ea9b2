' Converts V74 program-key entries to V34 ones, singly or as a whole collection in source order,
' by a reflection copy onto a defaulted V34 object.
Namespace V74toV34.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection

            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey

            For Each item In sourceList
                destCollection.Add(Convert(item))
            Next item

            Return destCollection
        End Function

        ''' <summary>
        ''' SetDefault comes first, so properties the reflection copy leaves alone keep their
        ''' defaults. EditFlag is set last, so the mapped flag replaces any value Transfer copied.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey

            Dim result As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey
            result.SetDefault(True)
            Dim destObject As Object = result
            CTransferByReflection.Transfer(source, destObject)

            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function

    End Class
End Namespace
