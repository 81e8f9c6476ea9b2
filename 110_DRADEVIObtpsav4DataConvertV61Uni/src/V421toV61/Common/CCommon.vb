' Translates a V421 edit-flag enum value into the V61 member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine

Namespace V421toV61.Common
  Public Class CCommon

#Region "EditFlag"
    ''' <summary>
    ''' EditFlagチェック処理
    ''' </summary>
    ''' <param name="objEditFlag">変換元データ[V421]</param>
    ''' <returns>変換後データ[V61]</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag

      ' The bare EEditFlag names in these cases come from the imported V421 CEnumDefine, so they
      ' are compared against source values. A value that matches no case leaves the Select, and
      ' the function then returns the V61 enum's default value, zero.
      Select Case objEditFlag
        Case EEditFlag.Appended
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
        Case EEditFlag.Registered
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
        Case EEditFlag.Modified
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
        Case EEditFlag.Deleted
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case EEditFlag.Registered
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
        Case EEditFlag.Registered
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
        Case EEditFlag.Modified
          Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
      End Select
    End Function
#End Region
  End Class
End Namespace
