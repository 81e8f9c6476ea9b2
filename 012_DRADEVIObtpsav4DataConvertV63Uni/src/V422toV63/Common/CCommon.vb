' Translates the edit-state flag of a V42.2 record into the V6.3 enumeration by matching member
' names case by case, so the two enums need not share numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Namespace V422toV63.Common
  ''' <summary>
  ''' V42.2 共通設定からV6.3 共通設定への変換クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CCommon

    ''' <summary>
    '''  編集状態を取得する
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns>変換された編集フラグ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

      ' Each of the seven listed V42.2 states maps to the V6.3 member with the same name.
      Select Case objEditFlag
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        ' Any other value returns Nothing, which for an enum return type becomes the enum's zero
        ' value rather than a null.
        Case Else
          Return Nothing
      End Select

    End Function

  End Class

End Namespace
