' Provides two stateless helpers for V23-to-V34 mapping: an edit-flag enum translation and a
' string-to-Boolean conversion.
Imports DRADEVIO.BT.PSA
Imports DRADEVIO.BT.PSA.V4.DataObjectV34
Imports DRADEVIO.BT.PSA.V2.DataObjectV23


Namespace V23toV34.Common
  Public Class CCommon

    ''' <summary>
    ''' 編集状況区分に合ったデータに変換
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

      ' Matches each of the seven V23 edit flags by name to the V34 member of the same name. A
      ' value outside these cases leaves the Select with no Return, so the function yields the V34
      ' enum's default value.
      Select Case objEditFlag
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
        Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

      ' In Visual Basic, Nothing compares equal to an empty string here, so both give False
      ' without reaching CBool.
      If strParam = "" Then
        Return False
      Else
        ' CBool accepts True or False in any letter case, and also numeric text, so "0" gives
        ' False and "1" gives True. Any other text raises InvalidCastException.
        Return CBool(strParam)
      End If

    End Function
  End Class
End Namespace
