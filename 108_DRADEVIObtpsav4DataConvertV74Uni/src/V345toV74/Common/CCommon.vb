' Maps a V345 edit-flag value to the V74 enum member of the same name: Registered, Appended,
' Deleted or Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace V345toV74.Common
  ''' <summary>
  ''' 共通系（10000）
  ''' </summary>
  ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
  Public Class CCommon

    ''' <summary>
    ''' 編集フラグの変換
    ''' </summary>
    ''' <param name="objEditFlag">元の値</param>
    ''' <returns>変換後の値</returns>
    ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
      ' Select Case runs only the first arm whose value matches. A value outside the listed cases
      ' leaves the Select without a Return, so the function gives the V74 enum's default value,
      ' zero.
      Select Case objEditFlag
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
          Return EEditFlag.Registered
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
          Return EEditFlag.Appended
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
          Return EEditFlag.Registered
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return EEditFlag.Deleted
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
          Return EEditFlag.Modified
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
          Return EEditFlag.Registered
        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
          Return EEditFlag.Modified
      End Select
    End Function

  End Class
End Namespace
