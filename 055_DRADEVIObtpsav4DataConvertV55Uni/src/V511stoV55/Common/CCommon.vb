' Translates a V511s edit flag into the V55 edit flag of the same name, with one Case per member.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V511stoV55.Common
Public Class CCommon
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
    ' Matching is by member name, not by numeric value, so the mapping holds however each enum
    ' numbers its members. A value not listed here reaches End Function and returns the V55 enum's
    ' default value.
    Select Case objEditFlag
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
    End Select

  End Function
End Class
End Namespace
