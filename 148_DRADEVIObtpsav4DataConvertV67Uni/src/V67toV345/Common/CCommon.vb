' Translates a V67 edit flag into the V345 flag with the same member name, with one Case per flag.
' Converters such as CGroupAbbr and CProgramKey call it after copying an item's data, so that the
' item's edit state carries across.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Namespace V67toV345.Common
  ''' <summary>
  ''' Maps edit flags between the two data models by name. Each V67 value listed here has a V345
  ''' value of the same name.
  ''' </summary>
  Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
      ' Matching goes member by member rather than casting the numeric value, so the mapping holds
      ' even if the two enums number their members differently.
      Select Case objEditFlag
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Return EEditFlag.Modified
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Return EEditFlag.Appended
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return EEditFlag.Deleted
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Return EEditFlag.Registered
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return EEditFlag.NotRegistered
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Return EEditFlag.OnError
        Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return EEditFlag.OnErrorDuplicate
      End Select
    End Function
  End Class
End Namespace
