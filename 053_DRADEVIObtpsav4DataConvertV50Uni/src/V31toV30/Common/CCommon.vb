' Maps a V31 edit flag to its V30 value by deferring to GetEditFlag in the DataConvertV31 library.
Namespace V31toV30.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class

End Namespace
