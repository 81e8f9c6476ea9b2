' Maps a V31 edit flag to its V30 value by calling the v3 V31toV30 CCommon.
Namespace V31toV30.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class
End Namespace
