' Forwards the version 3.1 to 3.0 edit-flag mapping to DataConvertV31's CCommon.GetEditFlag and
' returns its result as is, adding no mapping table or cast of its own.
#Region " CCommon "

Namespace V31toV30.Common
    Public Class CCommon

#Region " Convert Common "

        ''' <summary>
        ''' EditFlagの変換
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

#End Region
