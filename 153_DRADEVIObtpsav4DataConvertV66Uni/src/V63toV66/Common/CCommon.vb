Namespace V63toV66.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps a V63 edit flag to the V66 member of the same name, one case per member.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            Dim objV66EditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NonFlug
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NonFlug
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.AddForDeviceReg
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddForDeviceReg
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.AddForDeviceFaxData
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddForDeviceFaxData
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.AddForDeviceScanIdentificationData
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddForDeviceScanIdentificationData
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.AddForDeviceWebAccess
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddForDeviceWebAccess
                Case Else
                    ' Any value not listed falls back to the V66 enum's zero value, because
                    ' objV66EditFlag is never assigned. A member added to either enum needs its
                    ' own case here, or it lands on that value with no error.
                    Return objV66EditFlag
            End Select

        End Function

    End Class

End Namespace
