' Converts V63 program-key entries into V611 ones, singly or as a whole collection, keeping every
' entry in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Namespace V63toV611.Address
    Public Class CProgramKey


        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey

            Convert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey In sourceList
                item = Address.CProgramKey.Convert(sourceItem)
                Convert.Add(item)

            Next
        End Function

        ''' <summary>
        ''' Each entry starts from SetDefault(True) defaults and receives the source's values
        ''' through CTransferByReflection. Only after that is its edit flag set from GetEditFlag, so
        ''' the mapped flag replaces whatever the transfer copied.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            Convert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            Convert.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(Convert, Object))

            Convert.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V63toV611.Common.CCommon.GetEditFlag(source.EditFlag)
        End Function

    End Class
End Namespace
