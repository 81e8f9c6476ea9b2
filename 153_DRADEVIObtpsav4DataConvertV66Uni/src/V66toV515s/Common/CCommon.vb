' Maps an edit-state flag from the V66 enumeration to the V515s one.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.Admin.CWeeklyTimer
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CAuthSetting

Namespace V66toV515s.Common

    Public Class CCommon

        ''' <summary>
        ''' Each of the seven members is matched by name, so the result does not depend on the two
        ''' enums sharing numeric values. A value outside these cases leaves the Select without a
        ''' Return, and the function then returns the default value of the V515s enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
