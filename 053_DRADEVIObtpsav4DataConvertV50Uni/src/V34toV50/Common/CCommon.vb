' Helpers shared by the V34 to V50 converters for mapping edit flags and turning string flags into
' Booleans.
Namespace V34toV50.Common

 Public Class CCommon

  ''' <summary>
  ''' Maps the seven listed V34 flags to the V50 members of the same name. Any other value falls out
  ''' of the Select, and the function then returns the V50 enum's zero value.
  ''' </summary>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

   Select Case objEditFlag
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
       Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
           Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
   End Select

  End Function

  ''' <summary>
  ''' An empty string gives False, and so does Nothing, which VB compares equal to "". Other text
  ''' goes through CBool: "True" or "1" gives True, "0" gives False, and text that is neither
  ''' Boolean nor numeric throws InvalidCastException.
  ''' </summary>
  Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
   If strParam = "" Then
    Return False
   Else
    Return CBool(strParam)
   End If
  End Function

 End Class

End Namespace
