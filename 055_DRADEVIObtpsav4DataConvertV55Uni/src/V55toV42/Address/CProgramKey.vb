' Converts V55 program-key entries into new V42 entries, singly or as a whole collection, by
' copying members through CTransferByReflection onto a defaulted entry and then mapping the edit
' flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports V42_Common = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V55_Common = DRADEVIO.bt.psa.v4.DataObjectV55

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.Common

Namespace V55toV42.Address
    Public Class CProgramKey

        ''' <summary>
        ''' Every source is converted, so the output matches the input in count and order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V55_Common.Device.Address.CProgramKeyCollection) As V42_Common.Device.Address.CProgramKeyCollection
            Dim destList As V42_Common.Device.Address.CProgramKeyCollection = New V42_Common.Device.Address.CProgramKeyCollection

            For Each src As V55_Common.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(src))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As V55_Common.Device.Address.CProgramKey) As V42_Common.Device.Address.CProgramKey
            Dim dest As V42_Common.Device.Address.CProgramKey

            dest = New V42_Common.Device.Address.CProgramKey
            ' Defaults go in before the transfer, so members the transfer leaves unset keep them;
            ' EditFlag is assigned after it, so the mapped value wins.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
