' Maps a v3.1 edit state to the v3.0 one by forwarding to the v3.1 conversion library's
' GetEditFlag.
Namespace V31toV30.Common
    Public Class CCommon

#Region "v3.1 -> v3.0"

        ''' <summary>
        ''' 編集状況をV31→V30に移し変えます
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

#End Region

    End Class
End Namespace
