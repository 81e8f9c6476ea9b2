Namespace V64toV66.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by member name rather than by numeric value, so the two enums may
        ''' number their members differently. A value not listed here falls out of the Select, and
        ''' the function returns the V66 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.All_COM_Asterisk_Sign
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.All_COM_Asterisk_Sign

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.ALL_COM_Display_Mask
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ALL_COM_Display_Mask

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.All_Editable
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.All_Editable

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.All_Invisible
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.All_Invisible

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit_Asterisk_Sign
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit_Asterisk_Sign

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Display_Mask
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Display_Mask

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Invisible
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Invisible

            End Select
        End Function
    End Class


End Namespace
