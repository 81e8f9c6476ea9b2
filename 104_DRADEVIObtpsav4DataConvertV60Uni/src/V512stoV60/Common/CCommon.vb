Option Explicit On
Option Strict On
Namespace V512stoV60.Common


  Public Class CCommon


    ''' <summary>
    ''' Maps each older edit flag to the newer flag of the same name. There is no Case Else, so a
    ''' value outside these seven returns the newer enum's default (zero) value.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As _
                                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) _
                                                 As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
      Select Case objEditFlag
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Edited
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edited
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.FromUnity
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.FromUnity
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Running
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Running
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DelAfterWrite
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.DelAfterWrite
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.AddAfterDel
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.AddAfterDel
      End Select
    End Function ' GetEditFlag(ByVal)
  End Class ' Common of Public Class

End Namespace
