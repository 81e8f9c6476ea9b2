' Provides V30-to-V40 helpers. GetEditFlag maps a V30 EEditFlag to the V40 enum, and ChengeBoolean
' turns a string into a Boolean. Both delegate to CCommon under DataConvertV40.UnityToUnity.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V30toV40.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Common.CCommon.ChengeBoolean(strParam)
    End Function


End Class
End Namespace
