Namespace V42toV54.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V42 edit flag to the V54 member with the same name. A value outside these
        ''' seven matches no Case, so the function falls through and returns the enum's default
        ''' (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Non
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Non
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.UserBoxCopy
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.UserBoxCopy
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DtlObjtCopy
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.DtlObjtCopy

            End Select

        End Function
    End Class
End Namespace
