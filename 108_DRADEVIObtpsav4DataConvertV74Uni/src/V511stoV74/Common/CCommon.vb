Option Explicit On


Namespace V511stoV74.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each older edit flag to the newer flag with the same suffix (DL, MV, NA, NO, RE,
        ''' UN, UP). A value that matches no Case is not rejected; the function returns the default
        ''' (zero) value of the newer enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Dim EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_DL
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_DL
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_MV
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_MV
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_NA
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_NA
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_NO
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_NO
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_RE
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_RE
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_UN
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_UN
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.LDL_COMMON_EDIT_FLAG_UP
                    EditFlag = v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditFlag_UP
            End Select
            ' Callers get no signal that an unmatched input fell through to the default.
            Return EditFlag
        End Function

    End Class
End Namespace
