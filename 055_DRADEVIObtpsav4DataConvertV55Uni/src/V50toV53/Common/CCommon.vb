' Maps a V50 edit-state flag to the V53 flag of the same name for the seven listed states.
Namespace V50toV53.Common

Public Class CCommon
  ''' <summary>
  ''' V5.3用に編集フラグを変換する
  ''' </summary>
  ''' <param name="objEditFlag"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
    ' Each case matches by enum member, not by numeric value, so the two enums' underlying numbers
    ' do not need to line up.
    Select Case objEditFlag
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
      Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      Case Else
        ' For any other input, returning Nothing from an enum-typed function yields the V53 enum's
        ' zero value, not a null.
        Return Nothing
    End Select
  End Function

End Class

End Namespace
