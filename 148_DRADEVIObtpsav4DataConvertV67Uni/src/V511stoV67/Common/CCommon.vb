Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV67.Common
  Public Class CCommon

    ''' <summary>
    ''' Maps by member name rather than by numeric value, so the result does not rely on the two
    ''' enums having matching underlying numbers. A member added to the V511s enum needs its own
    ''' Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag

      Select Case objEditFlag
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Add
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Add
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modify
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modify
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Refference
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Refference
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Assign
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Assign
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Migration
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Migration
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Change
          Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Change
      End Select

    End Function

  End Class
End Namespace
