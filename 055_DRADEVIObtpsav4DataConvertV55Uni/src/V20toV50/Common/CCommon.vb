' Maps a 2.0 edit flag to the 5.0 edit flag enumeration. The body does not read the argument and
' returns Nothing converted to that enumeration, which is its default value.
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV50.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim enumResult As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag = Nothing
            Return enumResult
        End Function
    End Class
End Namespace
