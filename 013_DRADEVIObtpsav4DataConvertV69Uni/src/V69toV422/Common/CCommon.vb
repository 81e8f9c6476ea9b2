Namespace V69toV422.Common
   ''' <summary>
   ''' Maps the edit flag between the two formats one for one, by matching member name.
   ''' </summary>
   Public Class CCommon
      Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

         Dim ieFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

         ' A value outside the seven listed cases falls through and returns the V4.2.2 enum's zero
         ' value instead of throwing.
         Select Case objEditFlag
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Common
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Common
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Created
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Created
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Updated
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Updated

            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.HID_Common
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.HID_Common
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.HID_Created
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.HID_Created
            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.HID_Updated
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.HID_Updated

         End Select

         Return ieFlag
      End Function

   End Class
End Namespace
