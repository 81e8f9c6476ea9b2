' Translates the V511s edit-flag enumeration into the V67 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV67.Common
  Public Class CCommon

    ''' <summary>
    ''' Maps each of the seven known flags by member name, so the result doesn't depend on the two
    ''' enums sharing numeric values. A value outside these cases falls through the Select with no
    ''' Return, so the function yields the V67 enum's default value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag

      Select Case objEditFlag
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

    End Function

  End Class
End Namespace
