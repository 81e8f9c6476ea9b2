' Returns the v4.1 edit-flag enum's default value, Nothing, for any v2.0 edit flag passed in.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
            Return Nothing
        End Function
    End Class
End Namespace
