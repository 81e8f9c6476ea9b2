Namespace V72toV61.Common
  Public Class CCommon


    ''' <summary>
    ''' A V72 value not listed below leaves objEditFlag61 at the enum's zero value, and no error is
    ''' raised.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
      Dim objEditFlag61 As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
      Select Case objEditFlag
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.USEONLY_BY_APPMANAGER
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.USEONLY_BY_APPMANAGER
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NONE
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NONE
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NOT_DEL_VISIBLE_DIFF_SETTING_ENABLED
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NOT_DEL_VISIBLE_DIFF_SETTING_ENABLED
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NOT_DEL_VISIBLE_DIFF_SETTING_UNABLE
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NOT_DEL_VISIBLE_DIFF_SETTING_UNABLE
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT_DEL_VISIBLE_DIFF_SETTING_ENABLED
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT_DEL_VISIBLE_DIFF_SETTING_ENABLED
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT_DEL_VISIBLE_DIFF_SETTING_UNABLE
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT_DEL_VISIBLE_DIFF_SETTING_UNABLE
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT_VISIBLE_DIFF_SETTING_UNABLE
          objEditFlag61 = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NOT_EDIT_VISIBLE_DIFF_SETTING_UNABLE
      End Select
      Return objEditFlag61
    End Function

    ''' <summary>
    ''' Only the exact string "Off" stays "Off". Any other value, including Nothing, becomes a print
    ''' permission whose colour level comes from the option. For example, "On" gives "All" when
    ''' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV72toV61forPrint(source As String, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
