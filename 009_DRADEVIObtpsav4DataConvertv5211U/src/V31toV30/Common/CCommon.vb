' Maps a v3.1 edit flag to the v3.0 edit flag by handing it to
' v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag and returning that result
' unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Common
''' <summary>
''' クラス名:Common
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' 編集フラグを取得する
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Return v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)

    End Function

End Class

End Namespace
