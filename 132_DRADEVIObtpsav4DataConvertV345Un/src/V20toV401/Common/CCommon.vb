' Returns a V401 edit flag for a v2 one. The input is never read and the result variable is never
' assigned, so every call returns the V401 enum's default value.
Namespace V20toV401.Common
		Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Return ret
        End Function
    End Class
End Namespace
