' GetEditFlag never reads its argument. It returns a local that is never assigned, which is the
' default value of the v3.0 EEditFlag enum.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V20toV30.Common
Public Class CCommon

    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Dim _returnValue As CEnumDefine.EEditFlag
        Return _returnValue
    End Function

End Class
End Namespace
