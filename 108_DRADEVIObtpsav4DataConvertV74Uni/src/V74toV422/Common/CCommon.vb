' Maps a V74 edit flag to the V422 edit flag of the same name, for use by V74-to-V422 converters.
Namespace V74toV422.Common
   Public Class CCommon
      ''' <summary>
      ''' The mapping goes by member name, not numeric value, so the two enums may number their
      ''' members differently and still map correctly.
      ''' </summary>
      Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

         Dim ieFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

         ' Each of the seven V74 members listed maps to its same-named V422 member. Any other
         ' value leaves ieFlag at its declared default, the zero value of the V422 enum, and that
         ' value is returned.
         Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
         End Select

         Return ieFlag
      End Function

   End Class
End Namespace
