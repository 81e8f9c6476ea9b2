' Translates an edit-state flag between the V512s and V60 enum types by matching named members
' rather than casting the underlying number, so the two enums need not share numeric values.
Option Explicit On
Option Strict On
Namespace V512stoV60.Common


  Public Class CCommon


    ''' <summary>
    ''' Each matched member returns the V60 member of the same name; a value that matches no Case
    ''' reaches End Function and returns the V60 enum's default, its zero value.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As _
                                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) _
                                                 As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
      Select Case objEditFlag
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
      End Select
    End Function ' GetEditFlag(ByVal)
  End Class ' Common of Public Class

End Namespace
