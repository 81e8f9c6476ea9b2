' Shared helpers for the V3.2-to-V5.3 converters: one maps edit-state values between the two
' data-object versions, the other turns setting strings into Booleans and reads empty input as
' False.
Namespace V322toV53.Common

  Public Class CCommon

    ''' <summary>
    ''' DataObject EEditFlag変換メソッド(V3.2 -> V5.3)
    ''' </summary>
    ''' <param name="objEditFlag">情報編集状態（設定値：V3.2)</param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
      Dim objEditFlagRetVal As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

      ' Each of the seven V3.2 states maps to the V5.3 member with the same name; any other value
      ' falls through and returns the default (zero) value of the V5.3 enum.
      Select Case objEditFlag
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

      Return objEditFlagRetVal
    End Function

    ''' <summary>
    ''' 文字列から論理型への変換
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <remarks>
    '''   文字列から論理型への変換
    ''' </remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' In Visual Basic, Nothing compares equal to an empty string, so both give False; any other
      ' text goes through CType, which accepts True/False in any case or numeric text (nonzero is
      ' True) and throws InvalidCastException otherwise.
      If strParam = "" Then
        ChengeBoolean = False
      Else
        ChengeBoolean = CType(strParam, Boolean)
      End If
    End Function

  End Class
End Namespace
