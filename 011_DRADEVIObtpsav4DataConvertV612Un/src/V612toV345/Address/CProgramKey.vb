' Converts V612 program-key entries into V345 ones, singly or as a collection in source order.
' Each entry gets a new object with its defaults, its properties copied through
' CTransferByReflection, and then the mapped edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV345.Common
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V612toV345.Address
    Public Class CProgramKey

        Public Shared Function Convert( _
            ByVal sourceList As V612.Device.Address.CProgramKeyCollection) _
         As V345.Device.Address.CProgramKeyCollection
            Dim dest As New V345.Device.Address.CProgramKeyCollection

            For Each child As V612.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(child))
            Next

            Return dest

        End Function

        Public Shared Function Convert( _
            ByVal source As V612.Device.Address.CProgramKey) _
         As V345.Device.Address.CProgramKey
            Dim dest As New V345.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' Set after the transfer, so the value mapped by CCommon.GetEditFlag wins over
            ' anything the transfer copied.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
