' Maps a V50 edit flag to the V72 edit flag of the same name, with one Select Case branch per
' member.
Namespace V50toV72.Common
  Public Class CCommon
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
      ' retFlag holds the V72 enum's default zero value. It is returned only when the input
      ' matches none of the seven listed cases, such as an out-of-range integer cast to the V50
      ' enum.
      Dim retFlag As New DataObjectV72.Device.Common.CEnumDefine.EEditFlag
      ' Each matching case returns at once, so the order of the cases has no effect on the result.
      Select Case objEditFlag
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
      Return retFlag
    End Function
  End Class
End Namespace
