Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V421toV613.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V421 edit flag to the V613 member with the same name. The mapping goes by name,
    ''' not by numeric value, so the two enums may number their members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        Dim objReturn As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DeleteFailure
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DeleteFailure
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ManualAdd
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ManualAdd
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ManualDelete
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ManualDelete
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Non
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Non
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Setting
                objReturn = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Setting
        End Select


        ' A value that matches no Case leaves objReturn at its default, which is the V613 enum's
        ' zero value.
        Return objReturn

    End Function
End Class
End Namespace
