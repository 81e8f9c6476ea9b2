Namespace V34toV50.Common

 Public Class CCommon

  ''' <summary>
  ''' Maps each source flag to the same-named target flag. A value not listed leaves the Select
  ''' without a Return, so the enum's zero value is returned.
  ''' </summary>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

   Select Case objEditFlag
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditUpdate
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditUpdate
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditNew
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditNew
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditDelete
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditDelete
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditReplace
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditReplace
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ExportReplace
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ExportReplace
    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ImportNew
     Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ImportNew
   End Select

  End Function

  ''' <summary>
  ''' Both "" and Nothing give False, since VB compares Nothing as an empty string. Other text goes
  ''' to CBool, which accepts "True"/"False" in any case or a number, and throws
  ''' InvalidCastException otherwise.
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
