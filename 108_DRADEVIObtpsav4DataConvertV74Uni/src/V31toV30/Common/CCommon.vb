' Maps a V31 edit flag to its V30 value using the v3 DataConvertV31 UnityToUnity converter.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlag移送処理
        ''' </summary>
        ''' <param name="objEditFlag">移送元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            ' Used by CAbbr.Convert after its reflection transfer.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

    End Class
End Namespace
