' Translates a V53 edit-flag enum value into the V42 enum member of the same name.
Namespace V53toV42.Common
Public Class CCommon
  ''' <summary>
  ''' Deleted, Registered, Modified and Appended map to the V42 member with the same name, matched
  ''' by member rather than by number. Any other value falls through the Select and returns the
  ''' default zero value that New gives the V42 enum.
  ''' </summary>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
    Dim returnValue As New DataObjectV42.Device.Common.CEnumDefine.EEditFlag

    Select Case objEditFlag
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
    End Select

    Return returnValue
  End Function
End Class
End Namespace
