Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V72toV64.Common
''' <summary>
''' Helpers shared by the V72 to V64 converters.
''' </summary>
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
    ' Each V72 flag maps to the V64 flag of the same name. Any other value falls through and
    ' returns the V64 enum's zero value.
    Select Case objEditFlag
      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ADD
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.ADD

      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.All
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.All

      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Delete

      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.DeleteAndAdd
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DeleteAndAdd

      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit

      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.None

      Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Replace
        editflag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Replace


    End Select
    Return editflag
  End Function

#End Region

#Region "FunctionLimit"

  ''' <summary>
  ''' Only the exact string "Off" is kept. Every other value, including Nothing, becomes "All" or
  ''' "BlackOnly" depending on BulkFunctionConvertTrueIsColor.
  ''' </summary>
  Public Shared Function ConvertFunctionLimitV72toV64forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
    If "Off".Equals(source) Then
      Return "Off"
    End If

    If oAppOption.BulkFunctionConvertTrueIsColor Then
      Return "All"
    Else
      Return "BlackOnly"
    End If
  End Function

#End Region

End Class
End Namespace
