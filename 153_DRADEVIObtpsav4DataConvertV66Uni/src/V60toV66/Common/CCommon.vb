Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent

Namespace V60toV66.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V60 edit flag to the V66 member of the same name, by name rather than numeric
        ''' value. Any unlisted value falls out of the Select and the function returns the enum's
        ''' default value (0).
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Error
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Error
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NoChange
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NoChange
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotSet
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotSet

            End Select
        End Function

    End Class
End Namespace
