' Converts V50 program-key data to V30, for a whole collection or a single key, by feeding the
' V50-to-V31 converter's result into the V31-to-V30 converter and returning that second result
' directly. No fields are copied here, so the output depends entirely on those two converters.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Namespace V50toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim CollectionV31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
        ' Only the collection returned by the V50-to-V31 converter reaches the V31-to-V30 step.
        CollectionV31 = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CProgramKey.Convert(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV30.Address.CProgramKey.Convert(CollectionV31)
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
        Dim item As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
        item = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CProgramKey.Convert(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV30.Address.CProgramKey.Convert(item)
    End Function
End Class
End Namespace
