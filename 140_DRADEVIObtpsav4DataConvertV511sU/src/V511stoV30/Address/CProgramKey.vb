' Converts program key address data from V511s to V30 by way of V31. CDataConvertV511s produces
' the V31 objects and CDataV31toV30 turns them into V30. Collections and single keys use the same
' two steps, and this class maps no fields itself.
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports CDataContextV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports CCommonConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30.Common
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV31
Imports CDataV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV30
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV30.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As CDataContextV511s.Device.Address.CProgramKeyCollection) As CDataContextV30.Device.Address.CProgramKeyCollection
            Dim destList As New CDataContextV31.Device.Address.CProgramKeyCollection
            ' The collection returned by the V31 converter replaces the instance created just
            ' above, and that returned collection is what the second step converts.
            destList = CDataConvertV511s.Address.CProgramKey.Convert(sourceList)

            ''個別データコピー
            Dim V30_List As CDataContextV30.Device.Address.CProgramKeyCollection = CDataV31toV30.Address.CProgramKey.Convert(destList)
            Return V30_List
        End Function

        ''' <summary>
        ''' プログラムキーデータを変換します(V511s=>V30).
        ''' </summary>
        Public Shared Function Convert(ByVal source As CDataContextV511s.Device.Address.CProgramKey) As CDataContextV30.Device.Address.CProgramKey
            'データコピー
            Dim V31 As CDataContextV31.Device.Address.CProgramKey = CDataConvertV511s.Address.CProgramKey.Convert(source)
            ' No defaults or edit flags are set here, unlike CAbbr.Convert; the V30 key comes
            ' entirely from the V31-to-V30 converter.
            Dim V30 As CDataContextV30.Device.Address.CProgramKey = CDataV31toV30.Address.CProgramKey.Convert(V31)

            Return V30
        End Function

    End Class
End Namespace
