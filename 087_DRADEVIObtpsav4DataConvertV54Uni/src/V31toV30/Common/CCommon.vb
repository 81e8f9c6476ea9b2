' Maps a v3.1 edit flag to the v3.0 edit flag by passing it unchanged to the v3.1 converter and
' returning its result.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace V31toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集状態の変換処理
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class
End Namespace
