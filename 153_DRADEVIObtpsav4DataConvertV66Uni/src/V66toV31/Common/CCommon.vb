' Maps the V66 edit-state enumeration onto the V31 one member by member, matching by name rather
' than by numeric value.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Namespace V66toV31.Common
    ''' <summary>
    ''' Common Konverter für V66 zu 3.x
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed states maps to the V31 state of the same name. A value outside
        ''' these cases matches no branch, so the function ends without Return and yields the V31
        ''' enumeration's default (zero) value. A new member in either enumeration needs its own
        ''' Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
