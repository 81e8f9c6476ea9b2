' Converts V67 program-key entries into V72 ones, either as a collection or one at a time. Each
' entry starts from SetDefault(True), receives its properties through
' CTransferByReflection.Transfer, and then gets its edit flag mapped through CCommon.GetEditFlag;
' the collection overload keeps every entry in order.
Option Explicit On
Option Strict On

Namespace V67toV72.Address
    Public Class CProgramKey
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKey
            dest.SetDefault(True)

            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)
            ' Set after the transfer, so the mapped flag is the one that stays on the entry.
            dest.EditFlag = DataConvertV72.UnityToUnity.V67toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
