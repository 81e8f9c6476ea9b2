' Provides a V20-to-V50 edit-flag helper that returns an unassigned local of the V50 EEditFlag
' enum without reading its argument.
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V20toV50.Common
Public Class CCommon

    ''' <summary>
    ''' Get Back type of EditFlag
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataV20.Device.Common.CEnumDefine.EEditFlag) As DataV50.Device.Common.CEnumDefine.EEditFlag
        Dim objEditFlagV20 As DataV50.Device.Common.CEnumDefine.EEditFlag
        Return objEditFlagV20
    End Function

End Class
End Namespace
