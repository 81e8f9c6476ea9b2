Namespace V53toV42.Common
Public Class CCommon
  ''' <summary>
  ''' Maps each V53 edit flag to the V42 flag of the same name. Any value not listed falls through,
  ''' and the zero value of the V42 enum is returned.
  ''' </summary>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
    Dim returnValue As New DataObjectV42.Device.Common.CEnumDefine.EEditFlag

    Select Case objEditFlag
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Clear
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Clear
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Default
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Default
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edit
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Insert
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Insert
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Move
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Move
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Remove
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Remove
      Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Skip
        returnValue = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Skip
    End Select

    Return returnValue
  End Function
End Class
End Namespace
