' Maps a V64 edit flag to the V611 flag of the same name, with one case per listed value.
Namespace V64toV611.Common
  Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
      ' A value not listed in these cases falls out of the Select without a Return, so the
      ' function returns the default value of the V611 enum type.
      Select Case objEditFlag
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
    End Function


  End Class
End Namespace
