Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V62toV72.Common
''' <summary>
''' Helpers shared by the V62 to V72 conversions.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' Maps each V62 edit flag to the V72 member with the same name. A value outside the listed
    ''' cases does not throw; it returns the V72 enum's zero value, because oEditFlag is never
    ''' assigned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        Dim oEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Add
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Delete
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Edit
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modify
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Raw
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Raw
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Refer
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Refer
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Relay
                oEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Relay
        End Select

        Return oEditFlag

    End Function

End Class
End Namespace
