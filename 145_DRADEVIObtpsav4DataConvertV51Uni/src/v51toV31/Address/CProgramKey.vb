' Converts v5.1 program key entries into v3.1 entries, singly or as a collection in source order.
' Each entry gets defaults, then has its matching properties copied by reflection, and finally has
' its edit flag mapped.
Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v3.DataObjectV31


Namespace v51toV31.Address
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey

            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            ' Defaults come first so that properties the reflection transfer leaves untouched keep
            ' their default values.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Assigned after the transfer, so the mapped v3.1 flag is the one that remains on
            ' dest.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
