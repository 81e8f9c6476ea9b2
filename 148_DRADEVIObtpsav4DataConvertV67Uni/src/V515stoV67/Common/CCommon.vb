' Maps a 5.15s edit-state flag to the 6.7 flag with the same member name, with one Case per state:
' modified, appended, deleted, registered, not registered, error and duplicate error.
Namespace V515stoV67.Common
Public Class CCommon
  ''' <summary>
  ''' Get the change flag
  ''' </summary>
  ''' <param name="objEditFlag">Change flag(Constants)</param>
  ''' <returns>Change flag(Constants 67 version)</returns>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

    ' The mapping goes by member name, not numeric value, so it holds even if the two enums number
    ' their members differently. A value not listed in any Case reaches End Function without a
    ' Return, and VB then returns the default of the 6.7 enum, its zero value.
    Select Case objEditFlag
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
      Case DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
    End Select
  End Function
End Class
End Namespace
