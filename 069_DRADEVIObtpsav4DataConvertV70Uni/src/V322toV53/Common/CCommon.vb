Namespace V322toV53.Common

  Public Class CCommon

    ''' <summary>
    ''' DataObject EEditFlag変換メソッド(V3.2 -> V5.3)
    ''' </summary>
    ''' <param name="objEditFlag">情報編集状態（設定値：V3.2)</param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
      Dim objEditFlagRetVal As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

      ' Each V3.2 flag maps to the V5.3 member of the same name. A value not listed returns the
      ' zero value of the V5.3 enum.
      Select Case objEditFlag
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETE
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETE
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ENTRY
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ENTRY
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.INIT
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.INIT
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.INIT_DELETE
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.INIT_DELETE
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.INIT_ENTRY
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.INIT_ENTRY
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.STOP
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.STOP
        Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DISPONLY_DELETE
          objEditFlagRetVal = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DISPONLY_DELETE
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
      ' Nothing compares equal to an empty string in VB, so both give False. Otherwise CType
      ' accepts True or False in any case and numeric text, with nonzero being True. Any other
      ' text throws InvalidCastException.
      If strParam = "" Then
        ChengeBoolean = False
      Else
        ChengeBoolean = CType(strParam, Boolean)
      End If
    End Function

  End Class
End Namespace
