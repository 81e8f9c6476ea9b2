' Declares a shared function taking a v2 edit flag and typed to return the v3.2 edit flag.
Namespace V20toV32.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        End Function

    End Class
End Namespace
