' Shared helpers that map V67 values onto their V66 counterparts: edit flags are matched by enum
' member, and print function limits are set by an "Off" check combined with an application option.
Namespace V67toV66.Common
  Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
      Dim editFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

      ' Appended, Modified, Deleted and Registered map to the V66 values of the same name; any
      ' other V67 flag leaves editFlag at the zero value of the V66 enum.
      Select Case objEditFlag
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
          editFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
      End Select

      Return editFlag
    End Function

    Public Shared Function ConvertFunctionLimitV67toV66forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

      ' The comparison is an exact, case-sensitive match, so "off" or Nothing counts as enabled.
      ' Example: "Off" stays "Off", while "On" becomes "All" when BulkFunctionConvertTrueIsColor
      ' is True and "BlackOnly" when it is False.
      If "Off".Equals(source) Then
        Return "Off"
      Else
        If oAppOption.BulkFunctionConvertTrueIsColor Then
          Return "All"
        Else
          Return "BlackOnly"
        End If
      End If

    End Function

  End Class
End Namespace
