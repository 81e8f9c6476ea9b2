' Ignores the v2.0 edit flag it is given and always returns the v3.0 enum's default value.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Namespace V20toV30.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim ret As New CEnumDefine.EEditFlag  'V3.0

            Return ret
        End Function
    End Class
End Namespace
