' Translates edit flags from the version 67 enumeration to the version 422 enumeration; the
' converters call it after copying an object's other fields.
Namespace V67toV422.Common
   Public Class CCommon
      ''' <summary>
      ''' Each of the seven listed values maps to the value of the same name. Every Case returns
      ''' directly, so the final Return is reached only for some other input.
      ''' </summary>
      Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

         Dim ieFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

         Select Case objEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
         End Select

         ' ieFlag is never assigned, so an unlisted source value comes back as the enumeration's
         ' zero value rather than raising an error.
         Return ieFlag
      End Function

   End Class
End Namespace
