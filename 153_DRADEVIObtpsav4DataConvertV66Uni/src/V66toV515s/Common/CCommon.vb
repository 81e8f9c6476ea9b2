Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.Admin.CWeeklyTimer
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CAuthSetting

Namespace V66toV515s.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the member of the same name. A value not listed leaves the Select
        ''' without a Return, so the function yields the enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DataSync
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.DataSync
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.EnergySaving
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.EnergySaving
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.PowerOn
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.PowerOn
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Processing
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Processing
            End Select

        End Function

    End Class

End Namespace
