' Provides the V2.0-to-V31 edit-flag helper; EEditFlag resolves through the imported V31
' CEnumDefine.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine



Namespace V20toV31.Common
    Public Class CCommon

        ''' <summary>V31 EEditFlagを返す</summary>
        ''' <param name="objEditFlag">変換元データ</param>
        ''' <returns>V31 EEditFlag型</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
                          As EEditFlag
            Return Nothing
        End Function
    End Class
End Namespace
