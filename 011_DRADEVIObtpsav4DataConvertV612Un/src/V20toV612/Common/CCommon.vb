Namespace V20toV612.Common
    ''' <summary>
    ''' Shared helpers for the v2.0 to v6.1.2 conversion; the edit-flag mapping lives here.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 変更フラグを v2.0->V6.1.2 に変換
        ''' </summary>
        ''' <param name="objEditFlag">v2.0の変更フラグ</param>
        ''' <returns>V6.1.2の変更フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            Dim eFlag As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            Return eFlag

        End Function


    End Class
End Namespace
