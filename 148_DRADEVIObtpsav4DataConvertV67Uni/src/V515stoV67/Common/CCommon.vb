Namespace V515stoV67.Common
''' <summary>
''' Shared helpers for mapping V5.15s values to their V6.7 equivalents.
''' </summary>
Public Class CCommon
  ''' <summary>
  ''' Get the change flag
  ''' </summary>
  ''' <param name="objEditFlag">Change flag(Constants)</param>
  ''' <returns>Change flag(Constants 67 version)</returns>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

    ' Each V5.15s flag maps to the V6.7 flag of the same name. A value not listed leaves the
    ' Select without a Return, so the function returns the V6.7 enum's default (zero) value. A new
    ' enum member needs its own case here.
    Select Case objEditFlag
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.None
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.None
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Delete
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Insert
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Insert
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Update
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Update
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.UpdateCompleted
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.UpdateCompleted
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.UpdateFailed
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.UpdateFailed
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Warning
        Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Warning
    End Select
  End Function
End Class
End Namespace
