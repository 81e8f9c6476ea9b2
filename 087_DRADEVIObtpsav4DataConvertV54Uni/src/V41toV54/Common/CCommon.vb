Namespace V41toV54.Common
Public Class CCommon

   ''' <summary>
   ''' Maps an older edit flag to the member of the same name in the newer enum.
   ''' </summary>
   Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag


      Select Case objEditFlag
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ADD
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.ADD
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DELETE
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DELETE
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DELETE_ON_AUTH
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DELETE_ON_AUTH
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DELETE_ON_DEVICE
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DELETE_ON_DEVICE
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DELETE_ON_PSA
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DELETE_ON_PSA
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.MODIFY
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.MODIFY
         Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NONE
            Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NONE
         ' Any value outside the seven named members returns the default of the newer enum, its
         ' zero value, instead of raising an error.
         Case Else
            Dim result As DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            Return result
      End Select
   End Function

End Class
End Namespace
