' Shared helpers for values that recur across the V72-to-V64 converters. One maps an item's
' edit-state flag between the two enum types; the other reduces a V72 print function limit to a
' V64 print string chosen by an application option.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V72toV64.Common
Public Class CCommon

#Region "GetEditFlag"

  '<summary>
  '項目の設定値を変换する
  '</summary>
  '<param name="objEditFlag">項目の設定対象フラグ</param>
  '<returns>V64の項目の設定対象フラグ</returns>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) _
          As DataObjectV64.Device.Common.CEnumDefine.EEditFlag

    Dim editflag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
    ' Each listed V72 flag maps to the V64 member of the same name. Any other value falls through
    ' to editflag, which is never assigned, so the V64 enum's default value is returned.
    Select Case objEditFlag
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
    End Select
    Return editflag
  End Function

#End Region

#Region "FunctionLimit"

  Public Shared Function ConvertFunctionLimitV72toV64forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
    ' String.Equals is exact and case-sensitive, so only the literal "Off" is kept. "off" or
    ' Nothing goes on to the option check.
    If "Off".Equals(source) Then
      Return "Off"
    End If

    ' Every value other than Off is mapped by the option alone; for example, "On" with
    ' BulkFunctionConvertTrueIsColor False becomes "BlackOnly".
    If oAppOption.BulkFunctionConvertTrueIsColor Then
      Return "All"
    Else
      Return "BlackOnly"
    End If
  End Function

#End Region

End Class
End Namespace
