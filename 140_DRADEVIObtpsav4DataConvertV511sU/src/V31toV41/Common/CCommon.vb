' Shared helpers for V31-to-V41 conversion. GetEditFlag maps a V31 edit flag to the V41 flag of
' the same name, and ChengeBoolean turns a string into a Boolean.
Namespace V31toV41.Common
  Public Class CCommon
    'v3のEditFlagをv4で返す
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
      ' Seven flags map one to one; any other value matches no Case, and the function then returns
      ' the enum's default zero value.
      Select Case objEditFlag
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
          Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
    End Function

    ''' <summary>
    ''' An empty string, or Nothing because VB compares it equal to "", gives False.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      If strParam = "" Then
        Return False
      Else
        ' Other text goes through VB's implicit String-to-Boolean conversion: "True" or "False" in
        ' any case, or a numeric string where nonzero means True; any other text raises
        ' InvalidCastException.
        Return strParam
      End If
    End Function

  End Class
End Namespace
