' Provides a shared helper for the V20-to-V53 conversion whose signature takes a V2 edit-flag enum
' value and returns the V53 EEditFlag type. Unlike the other converters here, it calls no V23 or
' V30 stage.
Namespace V20toV53.Common
Public Class CCommon

#Region " Get関数 "
    ''' <summary>
    ''' V2編集フラグ→V4編集フラグ
    ''' </summary>
    ''' <param name="objEditFlag">変換元編集フラグ</param>
    ''' <returns>変換後編集フラグ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Return editFlag
    End Function

#End Region


End Class
End Namespace
