Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.ECommon
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.ECommon

Namespace V515stoV613.Common
  ''' <summary>
  ''' common convert class
  ''' </summary>
  Public Class CCommon
    ''' <summary>
    ''' get enum value
    ''' </summary>
    ''' <param name="objEditFlag">old enum value</param>
    ''' <returns>result return new enum value</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
      ' Each old EEditFlag member maps to the new member with the same name, not the same number.
      ' If the numbering differs between versions, names still line up.
      Dim oEditFlag As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag

      ' A value not listed here leaves oEditFlag at the enum's zero value. This means an unknown
      ' or combined flag maps to that value and raises no error.
      Select Case objEditFlag
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.DeviceDataBase
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DeviceDataBase
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.DeviceInterface
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DeviceInterface
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.CollectionBase
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.CollectionBase
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.CollectionBaseItem
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.CollectionBaseItem
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.CollectionEx
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.CollectionEx
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.ValueClass
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ValueClass
        Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.DeleteFlag
          oEditFlag = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DeleteFlag
      End Select

      Return oEditFlag
    End Function

  End Class
End Namespace
