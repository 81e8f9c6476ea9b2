Namespace V511stov51.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each source edit flag to the target value of the same name, so the result does not
        ''' depend on both enums using the same numbers. A value not listed leaves the Select, and
        ''' the function returns the enum's default, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_AUTHORITY
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_AUTHORITY
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_EDIT
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_EDIT
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_NON
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_NON
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_READ_AHEAD
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_READ_AHEAD
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_READ_BEHIND
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_READ_BEHIND
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_READ_EDIT
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_READ_EDIT
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EF_THROUGH
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EF_THROUGH
            End Select
        End Function
    End Class
End Namespace
