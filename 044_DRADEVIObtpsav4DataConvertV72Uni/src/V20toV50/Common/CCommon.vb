' Returns the default (zero) value of the V50 edit-flag enumeration, whichever v2 flag is passed
' in.
Namespace V20toV50.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim efEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Return efEditFlag
        End Function
    End Class
End Namespace
