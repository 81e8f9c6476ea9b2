' Gives back a V4.1 edit-flag enum value when called with a V2.0 edit-flag value.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Namespace V20toV41.Common
Public Class CCommon
    Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' An enum local in Visual Basic starts at zero, and nothing here assigns it, so the V4.1
        ' enum's zero value is what gets returned.
        Dim objNewEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Return objNewEditFlag
    End Function
End Class
End Namespace
