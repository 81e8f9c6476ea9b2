Namespace V345tov5211.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name, one member at a time, instead
        ''' of casting the underlying number.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            Dim ReturnValue As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Auto
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Auto
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Both
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Both
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edited
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Edited
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Fax
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Fax
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Panel
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Panel
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Pc
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Pc
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Unknown
            End Select

            ' Any value not listed above reaches here with ReturnValue never assigned, so it comes
            ' back as the new enum's zero value.
            Return ReturnValue

        End Function

    End Class

End Namespace
