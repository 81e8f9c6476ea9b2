Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V511stoV55.Common
Public Class CCommon
  ''' <summary>
  ''' Maps by member name, so differing underlying numbers between the two enums do not matter. A
  ''' value not listed falls through and returns Nothing, which is the enum's zero value.
  ''' </summary>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
    Select Case objEditFlag
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Add
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Direct
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Direct
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Edit
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Edit
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Last
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Last
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.None
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.None
      Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Swap
        Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Swap
    End Select

  End Function
End Class
End Namespace
