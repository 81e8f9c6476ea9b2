Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV66s
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V66stoV612.Device.Common
Namespace V66stoV612.Common
  ''' <summary>
  ''' CCommon の概要の説明です。
  ''' </summary>
  Public Class CCommon

    ''' <summary>
    ''' 編集区分
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

      ' Values are mapped by member name, not by numeric value, so the two enums may differ in
      ' order. A value not listed reaches End Function, and the result is the enum's default,
      ' zero.
      Select Case objEditFlag
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Add
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Keep
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Keep
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Edit
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Edit
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Delete
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Lazy
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Lazy
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OwnerEdit
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OwnerEdit
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Synch
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Synch
      End Select

    End Function
  End Class
End Namespace
