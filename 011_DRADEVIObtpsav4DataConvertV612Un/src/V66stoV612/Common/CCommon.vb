' Maps an edit flag from the source model's enumeration to the same-named member of the
' destination model's enumeration.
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

      ' Appended, Registered, Modified and Deleted each map to their namesakes. For any other
      ' value no Return is reached, so the function yields the default value of the destination
      ' enumeration.
      Select Case objEditFlag
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
          Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
      End Select

    End Function
  End Class
End Namespace
