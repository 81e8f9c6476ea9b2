' Maps a V61 edit-status flag to the V69 flag of the same name, covering seven members.
Namespace V61toV69.Common
  Public Class CCommon
    ''' <summary>ステータスフラグの取得</summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
      ' Each case returns the V69 member with the matching name, for example V61 Deleted gives V69
      ' Deleted; a value matching no case reaches the end without a Return, so the function yields
      ' the enum's default, zero.
      Select Case objEditFlag
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
    End Function
  End Class
End Namespace
