Namespace V64toV611.Common
  Public Class CCommon

    ''' <summary>
    ''' Maps each V64 edit flag to the V611 member of the same name. A value not listed reaches End
    ''' Function and returns the enum's default value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
      Select Case objEditFlag
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Added
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Added
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit1
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit1
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit2
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit2
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit3
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit3
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit4
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit4
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit5
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit5
        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit6
          Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit6
      End Select
    End Function


  End Class
End Namespace
