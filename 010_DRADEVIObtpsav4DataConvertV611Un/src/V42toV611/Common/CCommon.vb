' Translates edit-state flags from the V42 enum to the V611 enum for use by the conversion code.
Namespace V42toV611.Common
  Public Class CCommon

    ''' <summary>
    ''' 変換対象のObjectEditFlagをV61用に変換する
    ''' </summary>
    ''' <param name="objEditFlag">V4 Object.EditFlag</param>
    ''' <returns>V61 Object.EditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag _
                                       ) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

      ' Each case matches a V42 member to the V611 member of the same name, so the mapping does
      ' not depend on the two enums sharing numeric values. A flag added to the V42 enum must get
      ' its own case here to be translated.
      Select Case objEditFlag
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select


    End Function

  End Class
End Namespace
