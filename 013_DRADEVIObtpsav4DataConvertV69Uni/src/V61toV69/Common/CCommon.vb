Namespace V61toV69.Common
  Public Class CCommon
    ''' <summary>ステータスフラグの取得</summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
      ' A value not listed below falls through without a Return, so the function yields the enum's
      ' default value, zero.
      Select Case objEditFlag
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Unit
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Unit
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.None
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Add
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Copy
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Copy
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Delete
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Edit
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Edit
        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.KeepKey
          Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.KeepKey
      End Select
    End Function
  End Class
End Namespace
