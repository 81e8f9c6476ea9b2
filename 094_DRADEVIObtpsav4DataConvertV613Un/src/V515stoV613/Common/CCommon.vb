' Shared helper for the V515s to V613 conversion: a one-to-one translation of the edit-state enum
' between the two object models.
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
      ' Never assigned, so any source value not listed below returns the default, zero-valued
      ' member of the V613 enum.
      Dim oEditFlag As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag

      ' Each of the seven flags maps to the V613 member of the same name. The match is by name,
      ' not by numeric value, so the two enums may number their members differently.
      Select Case objEditFlag
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

      Return oEditFlag
    End Function

  End Class
End Namespace
