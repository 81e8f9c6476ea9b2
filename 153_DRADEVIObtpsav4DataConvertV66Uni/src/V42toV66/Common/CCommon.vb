' Maps the V4.2 edit-flag enum onto the V6.6 enum of the same member names, so converted records
' keep their edit state.
Imports DRADEVIO.bt.psa.v4
Namespace V42toV66.Common
  Public Class CCommon
#Region "method"

    ''' <summary>
    ''' 編集フラグの変換
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

      ' Each of the seven listed members maps to its same-named counterpart. Any other value falls
      ' through the Select, and the function then returns the default value of the V6.6 enum type.
      Select Case objEditFlag
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
    End Function

#End Region

  End Class
End Namespace
