' Maps each old edit-flag value to the member of the newer enum that has the same name.
Namespace V41toV54.Common
Public Class CCommon

   Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag


      ' Values are matched by member name, not cast by number, so the mapping holds even if the
      ' two enums number their members differently.
      Select Case objEditFlag
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
             Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
         ' Any value not listed, such as a number outside the old enum, returns the new enum's
         ' default zero value instead of raising an error.
         Case Else
            Dim result As DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            Return result
      End Select
   End Function

End Class
End Namespace
