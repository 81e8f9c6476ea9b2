' Translates the V60 edit-state enumeration into the V66 one, so converted records keep their
' modified, appended, deleted, registration or error state.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent

Namespace V60toV66.Common

    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V60 flags maps to the V66 member of the same name. Any other
        ''' value leaves the Select without a Return, so the function yields the V66 enum's default
        ''' zero value. Callers cannot tell that result apart from a real flag whose value is zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
