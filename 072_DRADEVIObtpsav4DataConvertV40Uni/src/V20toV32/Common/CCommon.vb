' Declares a shared function that takes a V2.0 edit flag and returns the imported V3.2 EEditFlag
' type.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine
Namespace V20toV32.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

        End Function
    End Class

End Namespace
