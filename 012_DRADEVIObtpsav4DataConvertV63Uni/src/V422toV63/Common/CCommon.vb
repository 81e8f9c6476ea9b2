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

      ' Each old flag maps to the new flag of the same name.
      Select Case objEditFlag
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DeleteAll
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DeleteAll
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DeleteAllFromExternalMedia
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DeleteAllFromExternalMedia
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NoEdit
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NoEdit
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Replace
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Replace
        Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Undefined
          Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Undefined
        Case Else
          ' For an enum, Return Nothing gives its zero value rather than a null. An unlisted flag
          ' therefore comes back as whichever member has value 0.
          Return Nothing
      End Select

    End Function

  End Class

End Namespace
