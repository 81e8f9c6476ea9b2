Namespace v5211toV41.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each flag to the V41 value of the same name. A value not listed falls through the
        ''' Select, and the function then returns the enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DeviceSetting
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DeviceSetting
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DestChanged
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DestChanged
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ParentChanged
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ParentChanged

            End Select

        End Function


    End Class
End Namespace
